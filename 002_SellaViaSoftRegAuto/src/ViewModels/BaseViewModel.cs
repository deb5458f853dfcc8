/*
 * Base for view models that raises PropertyChanged and offers Update to refresh every binding at
 * once.
 */
using System;
using System.ComponentModel;

namespace SellaVia.SoftReg.Auto.ViewModels
{
    internal class BaseViewModel : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;
        public event EventHandler DoUpdate;
        public BaseViewModel()
        {
        }
        protected void firePropertyChanged(String propertyName)
        {
            this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
        protected void firePropertyChanged(PropertyChangedEventArgs args)
        {
            this.PropertyChanged?.Invoke(this, args);
        }
        public void Update()
        {
            // An empty property name tells WPF that all properties changed; DoUpdate is then
            // raised for listeners outside the binding system.
            this.firePropertyChanged(String.Empty);
            this.DoUpdate?.Invoke(this, EventArgs.Empty);
        }
    }
}
