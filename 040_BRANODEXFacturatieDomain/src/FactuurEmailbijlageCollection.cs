/*
 * Keeps the e-mail attachments of an invoice and tracks what changed. Entries added through Add
 * get IsAdded set. Removed entries whose IsAdded is false are kept in DeletedBijlagen. Add
 * compares full paths, so the same file is not listed twice, whether it arrives twice or already
 * exists as an attachment with that DossierFilePath. Re-adding a removed file restores the
 * original entry. Changes to the inner ObservableCollection are raised again as this collection's
 * CollectionChanged, with this collection as sender.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Linq;


using BRANODEX.Facturatie.Domain;
using System.IO;

namespace BRANODEX.Facturatie.Domain {
	public class FactuurEmailbijlageCollection : IEnumerable<FactuurEmailbijlage>, INotifyCollectionChanged {
		public event NotifyCollectionChangedEventHandler CollectionChanged = (a, b) => { };
		/// <summary>
		/// Restored entries don't count here, because they keep IsAdded false and are no longer in
		/// DeletedBijlagen.
		/// </summary>
		public bool HasChanges {
			get {
				return bijlagen.Any(b => b.IsAdded) || DeletedBijlagen.Any();
			}
		}
		private readonly ObservableCollection<FactuurEmailbijlage> bijlagen;
		public List<FactuurEmailbijlage> DeletedBijlagen = new List<FactuurEmailbijlage>();

		public FactuurEmailbijlageCollection() {
			bijlagen = new ObservableCollection<FactuurEmailbijlage>();
			bijlagen.CollectionChanged += ItemsCollectionChanged;
		}

		public FactuurEmailbijlageCollection(IEnumerable<FactuurEmailbijlage> factuurEmailbijlagen) {
			bijlagen = new ObservableCollection<FactuurEmailbijlage>(factuurEmailbijlagen);
			bijlagen.CollectionChanged += ItemsCollectionChanged;
		}

		public void Add(FactuurEmailbijlage bijlage) {
			// Both sides of each comparison go through Path.GetFullPath, so relative and absolute
			// spellings of one file match. A null or invalid path throws.
			var sourceFilePath = Path.GetFullPath(bijlage.SourceFilePath);

			// Sommige bijlagen kunnen verschillende manieren toegevoegd worden
			// Bvb Word bijlages van dossier (FactuurEmailbijlageDossierWord) en pdf generatie (FactuurEmailbijlage)
			// voorkom dat deze bijwijlen gedubpliceerd worden
			if(bijlagen.Any(b => b.IsAdded && Path.GetFullPath(b.SourceFilePath) == sourceFilePath)) {
				return;
			}

			// Entries that already existed (IsAdded false) are matched on DossierFilePath, not
			// SourceFilePath.
			if(bijlagen.Any(b => !b.IsAdded && Path.GetFullPath(b.DossierFilePath) == sourceFilePath)) {
				return;
			}

			// kijk of bijlage ooit verwijderd is en eigenlijk niet meer verwijderd moet worden
			var bijlageInDeleted = DeletedBijlagen.SingleOrDefault(b => Path.GetFullPath(b.DossierFilePath) == sourceFilePath);
			// SingleOrDefault throws if two deleted entries resolve to the same path.
			if(bijlageInDeleted != null) {
				DeletedBijlagen.Remove(bijlageInDeleted);
				bijlagen.Add(bijlageInDeleted);
				return;
			}

			// Only new entries get IsAdded, so Remove later drops them outright instead of
			// recording them in DeletedBijlagen.
			bijlage.IsAdded = true;
			bijlagen.Add(bijlage);
		}

		public void Remove(FactuurEmailbijlage bijlage) {
			bijlagen.Remove(bijlage);

			if(!bijlage.IsAdded) {
				DeletedBijlagen.Add(bijlage);
			}
		}

		public IEnumerator<FactuurEmailbijlage> GetEnumerator() {
			// Enumeration yields the entries sorted by FileName, while the inner collection keeps
			// insertion order.
			return bijlagen.OrderBy(b => b.FileName).GetEnumerator();
		}

		System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() {
			return GetEnumerator();
		}

		private void ItemsCollectionChanged(object sender, NotifyCollectionChangedEventArgs e) {
			CollectionChanged(this, e);
		}
	}
}
