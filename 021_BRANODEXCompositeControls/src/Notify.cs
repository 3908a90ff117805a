namespace BRANODEX.CompositeControls
{
    /// <summary>
    /// Base of the dossier scheme models (Dossiers, Schema, Folder, OpslagSoorten): raises
    /// PropertyChanged for a property named by its caller.
    /// </summary>
    public abstract class Notify : ObservableObject
    {
        protected void RaisePropertyChanged(string propertyName)
        {
            OnPropertyChanged(propertyName);
        }
    }
}
