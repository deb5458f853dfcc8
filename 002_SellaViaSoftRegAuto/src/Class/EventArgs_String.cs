/*
 * Carries one string value to event handlers, such as those of
 * GlobalEnvironment.OnLanguageChanged.
 */
using System;

namespace SellaVia.SoftReg.Auto.Class
{
  public class EventArgs_String : EventArgs
  {
    private string _String_Value;

    public EventArgs_String(string String_)
    {
      _String_Value = String_;
    }

    public string String_Value { get => _String_Value; set => _String_Value = value; }
  }

}
