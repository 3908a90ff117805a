/*
 * Links the control's RelationId, DocumentId and DocumentType dependency properties to a
 * DocumentReferenceBoxViewModel held as its DataContext, and opens documents when that view model
 * asks. One shared static callback pushes changes of the three properties into the view model.
 * Only DocumentId changes in the view model flow back into the control. Handlers move from the old
 * view model to the new one on each data context change.
 */
using System.ComponentModel;
using System.Diagnostics;
using System.Windows;
using System.Windows.Controls;
using UserInterface.ViewModels;
using Domain = BRANODEX.Domain;

namespace UserInterface.Views
{
    /// <summary>
    /// Very ugly dependency code to ensure compatibility with legacy code.
    /// </summary>
    public sealed partial class DocumentReferenceBoxView : UserControl
    {
        public DocumentReferenceBoxView()
        {
            // Subscribing before InitializeComponent lets a data context assigned while the XAML
            // loads still reach the handler.
            DataContextChanged += DocumentReferenceBoxView_DataContextChanged;
            InitializeComponent();
        }

        private void DocumentReferenceBoxView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
        {
            // Detaching from the previous view model stops it from driving this control after
            // being replaced, and keeps a reattached view model from getting duplicate handlers.
            if (eventArgs.OldValue is DocumentReferenceBoxViewModel oldViewModel)
            {
                oldViewModel.PropertyChanged -= DocumentReferenceBox_PropertyChanged;
                oldViewModel.OpeningDocument -= DocumentReferenceBox_OpeningDocument;
                oldViewModel.OpeningDocumentFolder -= DocumentReferenceBox_OpeningDocumentFolder;
            }

            if (eventArgs.NewValue is DocumentReferenceBoxViewModel viewModel)
            {
                viewModel.PropertyChanged += DocumentReferenceBox_PropertyChanged;
                viewModel.OpeningDocument += DocumentReferenceBox_OpeningDocument;
                viewModel.OpeningDocumentFolder += DocumentReferenceBox_OpeningDocumentFolder;
            }
        }

        public int? RelationId
        {
            get => (int?) GetValue(RelationIdDependencyProperty);
            set
            {
                if (value == RelationId) return;
                SetValue(RelationIdDependencyProperty, value);
            }
        }

        public int? DocumentId
        {
            get => (int?) GetValue(DocumentIdDependencyProperty);
            set
            {
                // The early return stops the round trip: the view model's DocumentId 42 sets this
                // property to 42, the callback writes 42 back, and the view model then reports no
                // change.
                if (value == DocumentId) return;
                SetValue(DocumentIdDependencyProperty, value);
            }
        }

        public Domain.DocumenttypeID? DocumentType
        {
            get => (Domain.DocumenttypeID?) GetValue(DocumentTypeDependencyProperty);
            set
            {
                if (value == DocumentType) return;
                SetValue(DocumentTypeDependencyProperty, value);
            }
        }

        //Yes, this is ugly
        public static readonly DependencyProperty RelationIdDependencyProperty = DependencyProperty.Register("RelationId", typeof(int?), typeof(DocumentReferenceBoxView), new PropertyMetadata(null, DocumentReferenceBoxView_PropertyChanged));
        public static readonly DependencyProperty DocumentIdDependencyProperty = DependencyProperty.Register("DocumentId", typeof(int?), typeof(DocumentReferenceBoxView), new PropertyMetadata(null, DocumentReferenceBoxView_PropertyChanged));
        public static readonly DependencyProperty DocumentTypeDependencyProperty = DependencyProperty.Register("DocumentType", typeof(Domain.DocumenttypeID?), typeof(DocumentReferenceBoxView), new PropertyMetadata(null, DocumentReferenceBoxView_PropertyChanged));

        /// <summary>
        /// Dispatches on the registered property name. Values set while the data context is not the
        /// view model stay only on the control, because the data context handler does not copy them
        /// over later.
        /// </summary>
        private static void DocumentReferenceBoxView_PropertyChanged(
            DependencyObject dependencyObject, DependencyPropertyChangedEventArgs eventArgs
        )
        {
            if (dependencyObject is DocumentReferenceBoxView box) 
            {
                if (box.DataContext is DocumentReferenceBoxViewModel viewModel) 
                {
                    switch (eventArgs.Property.Name)
                    {
                        case "RelationId":
                            viewModel.RelationId = (int?) eventArgs.NewValue;
                            break;
                        case "DocumentType":
                            viewModel.DocumentType = (Domain.DocumenttypeID? ) eventArgs.NewValue;
                            break;
                        case "DocumentId":
                            viewModel.DocumentId = (int?) eventArgs.NewValue;
                            break;
                    }
                }
            }
        }

        private void DocumentReferenceBox_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // Only DocumentId is copied back; RelationId and DocumentType go one way, from the
            // control to the view model.
            if (sender is DocumentReferenceBoxViewModel viewModel && eventArgs.PropertyName == "DocumentId")
            {
                DocumentId = viewModel.DocumentId;
            }
        }

        private void DocumentReferenceBox_OpeningDocument(object sender, CancelEventArgs eventArgs)
        {
            if (sender is DocumentReferenceBoxViewModel viewModel)
            {
                // UseShellExecute lets the operating system open the path with the application
                // associated with its file type.
                Process.Start(new ProcessStartInfo(viewModel.DocumentPath) { UseShellExecute = true });
            }
        }

        private void DocumentReferenceBox_OpeningDocumentFolder(object sender, CancelEventArgs eventArgs)
        {
            if (sender is DocumentReferenceBoxViewModel viewModel)
            {
                // Explorer's /select switch opens the containing folder with the file highlighted,
                // and the quotes keep paths with spaces intact.
                Process.Start("explorer.exe", $"/select,\"{viewModel.DocumentPath}\"");
            }
        }
    }
}
