/*
 * Lists all entities so the user can complete their addresses, with countries loaded separately as
 * choices. Confirm stays disabled until every entity has street, house number, postcode, city and
 * country, and then saves through SaveModel before closing.
 */
using BRANODEX;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
  public class EntiteitadresConversieViewModel : DialogViewModel
  {
    private List<Entiteit> entiteiten;
    private List<Land> landen;

    public List<Entiteit> Entiteiten
    {
      get { return entiteiten; }
      set
      {
        entiteiten = value;
        RaisePropertyChanged("Entiteiten");
      }
    }

    public List<Land> Landen
    {
      get { return landen; }
      set
      {
        landen = value;
        RaisePropertyChanged("Landen");
      }
    }

    public EntiteitadresConversieViewModel() : base()
    {
      WindowTitle = "Entiteiten - adrescontrole";
      InitialWidth = 950;
      InitialHeight = 550;
      isEntityValidationEnabled = false;
    }

    protected override void LoadData()
    {
      Entiteiten = DbContext.Entiteiten.OrderBy(e => e.Naam).ToList();
      base.LoadData();
    }

    /// <summary>
    /// Countries come through LoadReadOnlyData, apart from the editable entity list loaded in
    /// LoadData.
    /// </summary>
    protected override void LoadReadOnlyData()
    {
      Landen = DbContext.Landen.OrderBy(l => l.Naam).ToList();
    }

    protected override bool CanConfirm()
    {
      // Whitespace-only values count as missing, e.g. a Postcode of " " on any single entity keeps
      // the button disabled; a null entity list disables it too.
      return Entiteiten != null && Entiteiten.All(e => !string.IsNullOrWhiteSpace(e.Straat)
                                                     && !string.IsNullOrWhiteSpace(e.Huisnummer)
                                                     && !string.IsNullOrWhiteSpace(e.Postcode)
                                                     && !string.IsNullOrWhiteSpace(e.Plaats)
                                                     && e.Land != null);
    }

    protected override void Confirm()
    {
      // The dialog closes only after a successful save; on failure it stays open.
      if (!SaveModel()) return;

      base.Confirm();
    }
  }
}
