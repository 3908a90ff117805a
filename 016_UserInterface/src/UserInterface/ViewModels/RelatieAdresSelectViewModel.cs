/*
 * Lets the user reuse an existing address of a relation, either a relation address of another type
 * or the address of a contact person. CurrentRelatieAdres and CurrentContactpersoon exclude each
 * other, CurrentAdres resolves whichever one is set, and confirmation is allowed once it yields an
 * address.
 */
using BRANODEX;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
  public class RelatieAdresSelectViewModel : DialogViewModel
  {
    private List<RelatieAdres> relatieAdressen;
    public List<RelatieAdres> RelatieAdressen
    {
      get { return relatieAdressen; }
      set
      {
        relatieAdressen = value;
        RaisePropertyChanged("RelatieAdressen");
      }
    }

    private List<RelatieContactpersoon> contactpersonen;
    public List<RelatieContactpersoon> Contactpersonen
    {
      get { return contactpersonen; }
      set
      {
        contactpersonen = value;
        RaisePropertyChanged("Contactpersonen");
      }
    }

    private RelatieAdres currentRelatieAdres;
    public RelatieAdres CurrentRelatieAdres
    {
      get { return currentRelatieAdres; }
      set
      {
        if (currentRelatieAdres == value) return;
        currentRelatieAdres = value;
        // Choosing an address clears the contact person; clearing to null does not touch the other
        // side, which stops the two setters from resetting each other in a loop.
        if (currentRelatieAdres != null) CurrentContactpersoon = null;
        RaisePropertyChanged("CurrentRelatieAdres");
      }
    }

    private RelatieContactpersoon currentContactpersoon;
    public RelatieContactpersoon CurrentContactpersoon
    {
      get { return currentContactpersoon; }
      set
      {
        if (currentContactpersoon == value) return;
        currentContactpersoon = value;
        if (currentContactpersoon != null) CurrentRelatieAdres = null;
        RaisePropertyChanged("CurrentContactpersoon");
      }
    }

    public Adres CurrentAdres
    {
      get
      {
        if (CurrentRelatieAdres != null) return CurrentRelatieAdres.Adres;
        // A relation address wins over a contact person, though the setters keep at most one of
        // them set.
        if (CurrentContactpersoon != null) return CurrentContactpersoon.Persoon.Adres;
        return null;
      }
    }

    public RelatieAdresSelectViewModel(WindowViewModel parentViewModel, Relatie relatie, AdresType adresType) : base()
    {
      WindowTitle = "Selecteer een bestaand adres";
      InitialWidth = 800;
      InitialHeight = 600;

      // Leaves out addresses already of the type being filled, e.g. when choosing for one
      // AdresType, that type's own address is not offered; the rest are ordered by AdresTypeID.
      RelatieAdressen = relatie.RelatieAdressen.Where(ra => ra.AdresType != adresType).OrderBy(ra => ra.AdresTypeID).ToList();

      // For a relation that is not newly added, its contact persons are loaded through the parent
      // view model's DbContext together with Persoon.Adres, so names and addresses are available;
      // an added relation uses its in-memory collection.
      if (!relatie.IsAdded) parentViewModel.DbContext.Entry(relatie).Collection(r => r.RelatieContactpersonen).Query().Include(rc => rc.Persoon.Adres).Load();
      Contactpersonen = relatie.RelatieContactpersonen.OrderBy(rc => rc.Persoon.VolledigeNaam).ToList();
    }

    protected override bool CanConfirm()
    {
      return CurrentAdres != null;
    }
  }
}
