/*
 * Base view model that keeps validation messages per property name and implements
 * INotifyDataErrorInfo on top of them. Subclasses call AddError, RemoveError and ClearError, and
 * each change to the stored messages raises ErrorsChanged with the caller's event args. Bound WPF
 * controls then call GetErrors for that property. HasErrors stays true while any property still
 * holds a message, because empty lists are removed.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace SellaVia.SoftReg.Auto.ViewModels
{
    internal abstract class AbstractValidationViewModel : BaseViewModel, INotifyDataErrorInfo
    {
        /// <summary>
        /// The key is the property name and the value holds the messages in the order they were
        /// added; no list is ever left empty.
        /// </summary>
        private readonly Dictionary<String, List<Object>> m_messageStorage;
        public event EventHandler<DataErrorsChangedEventArgs> ErrorsChanged;
        public AbstractValidationViewModel() : base()
        {
            m_messageStorage = new Dictionary<String, List<Object>>();
        }
        public IEnumerable GetErrors(String propertyName)
        {
            // A null name is treated like the empty name, which asks for the errors of the whole
            // object.
            if (propertyName == null)
            {
                return GetErrors(String.Empty);
            }
            // An entry stored under the empty name takes precedence. Otherwise the empty name
            // collects every message of all properties without duplicates, e.g. A:{x} and B:{x,y}
            // give {x,y}. A non-empty name without an entry returns null.
            if (m_messageStorage.TryGetValue(propertyName, out List<Object> result) == false && String.IsNullOrEmpty(propertyName))
            {
                result = m_messageStorage.Values.SelectMany(list => list).Distinct().ToList();
            }

            return result;
        }
        public bool HasErrors
        {
            get { return m_messageStorage.Count > 0; }
        }
        protected void AddError(DataErrorsChangedEventArgs propertyArgs, Object message)
        {
            if (propertyArgs == null)
            {
                throw new ArgumentNullException(nameof(propertyArgs));
            }
            if (m_messageStorage.ContainsKey(propertyArgs.PropertyName))
            {
                m_messageStorage[propertyArgs.PropertyName].Add(message);
                fireErrorsChangedEvent(propertyArgs);
            }
            else
            {
                m_messageStorage.Add(propertyArgs.PropertyName, new List<Object> { message });
                fireErrorsChangedEvent(propertyArgs);
            }
        }
        protected void RemoveError(DataErrorsChangedEventArgs propertyArgs, Object message)
        {
            if (propertyArgs == null)
            {
                throw new ArgumentNullException(nameof(propertyArgs));
            }
            if (m_messageStorage.ContainsKey(propertyArgs.PropertyName))
            {
                m_messageStorage[propertyArgs.PropertyName].Remove(message);
                // Dropping the empty list keeps HasErrors false once the last message is gone.
                if (m_messageStorage[propertyArgs.PropertyName].Count.Equals(0) == true)
                {
                    m_messageStorage.Remove(propertyArgs.PropertyName);
                }
                fireErrorsChangedEvent(propertyArgs);
            }
        }
        protected void ClearError(DataErrorsChangedEventArgs propertyArgs)
        {
            if (propertyArgs == null)
            {
                throw new ArgumentNullException(nameof(propertyArgs));
            }
            if (m_messageStorage.ContainsKey(propertyArgs.PropertyName))
            {
                m_messageStorage.Remove(propertyArgs.PropertyName);
                fireErrorsChangedEvent(propertyArgs);
            }
        }
        protected void fireErrorsChangedEvent(DataErrorsChangedEventArgs args)
        {
            ErrorsChanged?.Invoke(this, args);
        }
    }
}
