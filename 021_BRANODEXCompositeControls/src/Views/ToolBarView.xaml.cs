using System.Windows.Controls;

namespace BRANODEX.CompositeControls.Views
{
   public partial class ToolBarView : UserControl
   {
      public ToolBarView()
      {
         InitializeComponent();
      }
   }
}
