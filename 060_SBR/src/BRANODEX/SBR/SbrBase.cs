using System;
using BRANODEX.SBR;
using System.Net.Mail;
using System.Web;
using System.Xml.Schema;
using System.Windows;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.SBR
{
    /// <summary>
    /// Basis van de SBR gegevensklassen: meldt wijzigingen van eigenschappen.
    /// </summary>
    [Serializable]
    [System.Runtime.Serialization.DataContract]
    public abstract class SbrBase : System.ComponentModel.INotifyPropertyChanged
    {
        [field: NonSerialized]
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
        }
    }

    /// <summary>
    /// Bevat extension methods voor de BerichtSoort enum.
    /// </summary>
    public static class BerichtSoortExtensions
    {
        /// <summary>
        /// Geeft aan of deze berichtsoort nog gebruikt mag worden.
        /// </summary>
        /// <param name="berichtSoort"></param>
        /// <returns></returns>
        public static bool IsActive(this BerichtSoort berichtSoort)
        {
            // The enum value is looked up by its name. A combined or undefined value has no
            // matching member, so indexing element 0 would fail.
            var fieldInfo = berichtSoort.GetType().GetMember(berichtSoort.ToString());

            var attributes = fieldInfo[0].GetCustomAttributes(typeof(IsActiveAttribute), false);

            // A value without an IsActive attribute counts as inactive.
            if (attributes.Length == 0)
            {
                return false;
            }

            return ((IsActiveAttribute)attributes[0]).IsActive;
        }
    }

    /// <summary>
    /// Geeft bij een enumwaarde aan of deze nog actief is.
    /// </summary>
    [AttributeUsage(AttributeTargets.Field, Inherited = false, AllowMultiple = false)]
    internal sealed class IsActiveAttribute : Attribute
    {
        public bool IsActive { get; }

        public IsActiveAttribute(bool isActive)
        {
            IsActive = isActive;
        }
    }
}
