/*
 * Adapts a pair of delegates to ICommand so that view models can bind methods to WPF commands.
 * Execution goes to the action, and enablement goes to an optional predicate.
 */
using System;
using System.Windows.Input;

namespace SellaVia.SoftReg.Auto
{
    public class DelegateCommand : ICommand
    {
        private readonly Action<Object> _executeDelegate;
        private readonly Func<Object, bool> _canExecuteDelegate;
        public DelegateCommand(Action<Object> executeDelegate) : this(executeDelegate, null)
        {
        }
        public DelegateCommand(Action<Object> executeDelegate, Func<Object, bool> canExecuteDelegate)
        {
            _executeDelegate = executeDelegate;
            _canExecuteDelegate = canExecuteDelegate;
        }
        public void Execute(Object parameter)
        {
            _executeDelegate(parameter);
        }
        public bool CanExecute(Object parameter)
        {
            // Without a predicate, the command is always enabled.
            return _canExecuteDelegate == null || _canExecuteDelegate(parameter);
        }
        /// <summary>
        /// Handlers are attached to CommandManager.RequerySuggested, so WPF re-queries CanExecute
        /// on its own triggers; nothing in this class raises the event directly.
        /// </summary>
        public event EventHandler CanExecuteChanged
        {
            add { CommandManager.RequerySuggested += value; }
            remove { CommandManager.RequerySuggested -= value; }
        }
    }
}
