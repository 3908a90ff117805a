using System.Windows.Controls;

namespace BRANODEX.CompositeControls.Views
{
   public partial class DialogHeaderView : UserControl
   {
      public DialogHeaderView()
      {
         InitializeComponent();
      }
   }
}
