using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace BRANODEX.CompositeControls
{
   /// <summary>
   /// A folder of a client dossier on disk, with its subfolders read on first use; the tree of
   /// SelectDossierFolder binds IsSelected and IsExpanded.
   /// </summary>
   public class DossierFolder : Notify
   {
      private List<DossierFolder> folders;
      private bool isSelected;
      private bool isExpanded;

      public DossierFolder(string path)
      {
         Path = path;
         Naam = System.IO.Path.GetFileName(path.TrimEnd('\\', '/'));
      }

      public string Path { get; }

      public string Naam { get; }

      public List<DossierFolder> Folders
      {
         get
         {
            if (folders == null)
               folders = Directory.GetDirectories(Path).Select(d => new DossierFolder(d)).ToList();

            return folders;
         }
      }

      public bool IsSelected { get => isSelected; set { isSelected = value; RaisePropertyChanged("IsSelected"); } }

      public bool IsExpanded { get => isExpanded; set { isExpanded = value; RaisePropertyChanged("IsExpanded"); } }

      /// <summary>
      /// Walks down the folder names on the stack, expanding on the way, and selects the folder
      /// where only the file name (the bottom item) is left. A name that matches no subfolder
      /// selects nothing.
      /// </summary>
      public void Select(Stack<string> folderPath)
      {
         if (folderPath.Count <= 1)
         {
            IsSelected = true;
            return;
         }

         string folderName = folderPath.Pop();
         var folder = Folders.SingleOrDefault(s => s.Naam == folderName);
         if (folder == null)
            return;

         IsExpanded = true;
         folder.Select(folderPath);
      }

      /// <summary>
      /// Same folder whatever the case or a trailing separator; two nulls are equal, a null and a
      /// path are not.
      /// </summary>
      public static bool ArePathsEqual(string path1, string path2)
      {
         if (path1 == null || path2 == null)
            return path1 == path2;

         return string.Equals(System.IO.Path.GetFullPath(path1).TrimEnd('\\', '/'), System.IO.Path.GetFullPath(path2).TrimEnd('\\', '/'), StringComparison.OrdinalIgnoreCase);
      }

      public override string ToString()
      {
         return Path;
      }
   }
}
