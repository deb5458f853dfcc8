/*
 * Carries one boolean value to event handlers, such as those of GlobalEnvironment.
 */
using System;

namespace SellaVia.SoftReg.Auto.Class
{
  public class EventArgs_Boolean : EventArgs
  {
    private bool _Bool;

    public EventArgs_Boolean(bool Bool)
    {
      _Bool = Bool;
    }

    public bool BooleanValue { get => _Bool; set => _Bool = value; }
  }

}
