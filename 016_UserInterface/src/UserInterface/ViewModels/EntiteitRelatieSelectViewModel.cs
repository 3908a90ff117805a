/*
 * Makes the user assign an entity to every relation that has none yet. LoadData reads all entities
 * by name and the unassigned relations by Zoekcode, then OnLoaded pre-fills every relation with a
 * default entity when one can be determined. Confirm saves through SaveModel and closes only when
 * saving succeeds.
 */
using BRANODEX;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
  public class EntiteitRelatieSelectViewModel : DialogViewModel
  {
    private List<Relatie> relaties;
    private List<Entiteit> entiteiten;

    public List<Relatie> Relaties
    {
      get { return relaties; }
      set
      {
        relaties = value;
        RaisePropertyChanged("Relaties");
      }
    }

    public List<Entiteit> Entiteiten
    {
      get { return entiteiten; }
      set
      {
        entiteiten = value;
        RaisePropertyChanged("Entiteiten");
      }
    }

    public EntiteitRelatieSelectViewModel() : base()
    {
      WindowTitle = "Entiteiten";
      IsReadOnly = true;
      InitialWidth = 700;
      InitialHeight = 600;
      isEntityValidationEnabled = false;
    }

    protected override void LoadData()
    {
      Entiteiten = DbContext.Entiteiten.OrderBy(e => e.Naam).ToList();
      // Only relations with no entity are listed, so after a successful save they no longer appear
      // here.
      Relaties = DbContext.Relaties.Where(r => r.Entiteit == null).OrderBy(r => r.Zoekcode).ToList();
      base.LoadData();
    }

    protected override void OnLoaded()
    {
      // Prefers the entity flagged IsDefault; failing that, a lone entity is used, e.g. two
      // entities with no default means no pre-fill.
      Entiteit defaultEntiteit = Entiteiten.FirstOrDefault(e => e.IsDefault);

      if (defaultEntiteit == null && Entiteiten.Count == 1) defaultEntiteit = Entiteiten.Single();

      if (defaultEntiteit != null) Relaties.ForEach(r => r.Entiteit = defaultEntiteit);
    }

    protected override bool CanConfirm()
    {
      // Confirmation requires an entity on every listed relation; an empty relation list also
      // passes All.
      return Relaties != null && Relaties.All(r => r.Entiteit != null);
    }

    protected override void Confirm()
    {
      // A failed save leaves the dialog open so the user can correct the data.
      if (!SaveModel()) return;
      base.Confirm();
    }
  }
}
