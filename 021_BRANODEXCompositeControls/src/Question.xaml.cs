/*
 * Shows a modal question window whose text, checkboxes and buttons are bound to its own
 * properties, and records which button the user chose. The main constructor copies labels and
 * checkbox visibility from a QuestionProperties, maps a MessageBoxButton value onto three button
 * visibilities and creates three relay commands. The shorter constructors chain into it with
 * default properties and the full Yes/No/Cancel button set. Each bound property notifies through
 * SetPropertyIfChanged, and each command stores a MessageBoxResult in QuestionResult before
 * closing the window.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Collections.Generic;

namespace BRANODEX.CompositeControls
{
   public partial class Question : Window, INotifyPropertyChanged
   {
      /// <summary>
      /// Backing fields for the bound properties; they are written only through
      /// SetPropertyIfChanged, so every real change notifies the view.
      /// </summary>
      private string _message;
      private string _titel;
      private string _subTitel;
      private string _confirmText;
      private string _disagreeText;
      private string _cancelText;
      private string _dontAskText;
      private string _sameAnswerText;
      private Visibility _showDontAsk;
      private Visibility _showSameAnswer;
      private bool _dontAskAnymore;
      private bool _sameAnswerForAll;
      private Visibility _showOkButton;
      private Visibility _showNoButton;
      private Visibility _showCancelButton;

      /// <summary>
      /// parameters is dereferenced without a check, so a null value throws a
      /// NullReferenceException here.
      /// </summary>
      public Question(string message, QuestionProperties parameters, MessageBoxButton buttons)
      {
         InitializeComponent();

         Message = message;

         Titel = parameters.Title;
         SubTitel = parameters.SubTitle;
         ConfirmText = parameters.OkButtonText;
         DisagreeText = parameters.NokButtonText;
         CancelText = parameters.CancelButtonText;
         DontAskText = parameters.DoNotAskText;
         SameAnswerText = parameters.AlwaysTheSame;
         // The optional checkbox rows are collapsed rather than hidden, so they take no layout
         // space when switched off.
         ShowDontAsk = parameters.ShowDoNotAsk ? Visibility.Visible : Visibility.Collapsed;
         ShowSameAnswer = parameters.ShowAlwaysTheSame ? Visibility.Visible : Visibility.Collapsed;
         // Both checkboxes start unticked; they are public properties, so their state can still be
         // read after the window has closed.
         DontAskAnymore = false;
         SameAnswerForAll = false;

         // All three buttons start collapsed and the switch turns on only those the button set
         // needs, so any other MessageBoxButton value leaves them all collapsed. The OK button
         // doubles as Yes, which is why YesNo shows OK plus No.
         ShowOkButton = Visibility.Collapsed;
         ShowNoButton = Visibility.Collapsed;
         ShowCancelButton = Visibility.Collapsed;
         switch (buttons)
         {
            case MessageBoxButton.OK:
               ShowOkButton = Visibility.Visible;
               break;

            case MessageBoxButton.OKCancel:
               ShowOkButton = Visibility.Visible;
               ShowCancelButton = Visibility.Visible;
               break;

            case MessageBoxButton.YesNo:
               ShowOkButton = Visibility.Visible;
               ShowNoButton = Visibility.Visible;
               break;

            case MessageBoxButton.YesNoCancel:
               ShowOkButton = Visibility.Visible;
               ShowNoButton = Visibility.Visible;
               ShowCancelButton = Visibility.Visible;
               break;
         }

         // Cancel is the starting result, so a window closed without any command, such as with the
         // title-bar close box, reports Cancel.
         QuestionResult = MessageBoxResult.Cancel;

         // Every constructor path ends in this constructor, so the commands always exist before
         // the window is shown.
         CreateCommands();
      }

      /// <summary>
      /// Uses default QuestionProperties and, through the next constructor, all three buttons.
      /// </summary>
      public Question(string message)
         : this(message, new QuestionProperties())
      {
      }

      public Question(string message, QuestionProperties parameters)
         : this(message, parameters, MessageBoxButton.YesNoCancel)
      {
      }

      protected void CreateCommands()
      {
         AgreeCommand = new RelayCommand(p => { Agree(); });
         DisagreeCommand = new RelayCommand(p => { Disagree(); });
         CancelCommand = new RelayCommand(p => { Cancel(); });
      }

      /// <summary>
      /// Holds Yes, No or Cancel; only the constructor and the three command methods write it.
      /// </summary>
      public MessageBoxResult QuestionResult { get; private set; }

      public string Message
      {
         get { return _message; }
         set { SetPropertyIfChanged(ref _message, value, "Message"); }
      }

      public string Titel
      {
         get { return _titel; }
         set { SetPropertyIfChanged(ref _titel, value, "Titel"); }
      }

      public string SubTitel
      {
         get { return _subTitel; }
         set { SetPropertyIfChanged(ref _subTitel, value, "SubTitel"); }
      }

      public string ConfirmText
      {
         get { return _confirmText; }
         set { SetPropertyIfChanged(ref _confirmText, value, "ConfirmText"); }
      }

      public string DisagreeText
      {
         get { return _disagreeText; }
         set { SetPropertyIfChanged(ref _disagreeText, value, "DisagreeText"); }
      }

      public string CancelText
      {
         get { return _cancelText; }
         set { SetPropertyIfChanged(ref _cancelText, value, "CancelText"); }
      }
      public string DontAskText
      {
         get { return _dontAskText; }
         set { SetPropertyIfChanged(ref _dontAskText, value, "DontAskText"); }
      }

      public string SameAnswerText
      {
         get { return _sameAnswerText; }
         set { SetPropertyIfChanged(ref _sameAnswerText, value, "SameAnswerText"); }
      }

      public Visibility ShowDontAsk
      {
         get { return _showDontAsk; }
         set { SetPropertyIfChanged(ref _showDontAsk, value, "ShowDontAsk"); }
      }
      public Visibility ShowSameAnswer
      {
         get { return _showSameAnswer; }
         set { SetPropertyIfChanged(ref _showSameAnswer, value, "ShowSameAnswer"); }
      }
      public bool DontAskAnymore
      {
         get { return _dontAskAnymore; }
         set { SetPropertyIfChanged(ref _dontAskAnymore, value, "DontAskAnymore"); }
      }

      public bool SameAnswerForAll
      {
         get { return _sameAnswerForAll; }
         set { SetPropertyIfChanged(ref _sameAnswerForAll, value, "SameAnswerForAll"); }
      }

      public Visibility ShowOkButton
      {
         get { return _showOkButton; }
         set { SetPropertyIfChanged(ref _showOkButton, value, "ShowOkButton"); }
      }

      public Visibility ShowNoButton
      {
         get { return _showNoButton; }
         set { SetPropertyIfChanged(ref _showNoButton, value, "ShowNoButton"); }
      }

      public Visibility ShowCancelButton
      {
         get { return _showCancelButton; }
         set { SetPropertyIfChanged(ref _showCancelButton, value, "ShowCancelButton"); }
      }

      public ICommand AgreeCommand { get; private set; }

      /// <summary>
      /// This is the only path that sets DialogResult to true, so ShowDialog returns true only on
      /// agreement. WPF allows setting DialogResult only on a window opened with ShowDialog.
      /// </summary>
      private void Agree()
      {
         QuestionResult = MessageBoxResult.Yes;
         DialogResult = true;
         Close();
      }

      public ICommand DisagreeCommand { get; private set; }

      private void Disagree()
      {
         // No and Cancel both leave DialogResult null, so QuestionResult is the only way to tell
         // them apart.
         QuestionResult = MessageBoxResult.No;
         DialogResult = null;
         Close();
      }

      public ICommand CancelCommand { get; private set; }

      private void Cancel()
      {
         QuestionResult = MessageBoxResult.Cancel;
         DialogResult = null;
         Close();

      }


      #region PropertyChanged

      /// <summary>
      /// Skips both the store and the notification when the values are equal under the type's
      /// default comparer; for example, setting Titel to an equal string raises nothing.
      /// </summary>
      private void SetPropertyIfChanged<T>(ref T property, T value, string propertyName)
      {
         if (EqualityComparer<T>.Default.Equals(property, value))
            return;

         property = value;

         OnPropertyChanged(propertyName);
      }

      public event PropertyChangedEventHandler PropertyChanged;
      private void OnPropertyChanged(string propertyName)
      {
         // Copying to a local means a handler removed between the null check and the call cannot
         // cause a NullReferenceException.
         PropertyChangedEventHandler handler = PropertyChanged;
         if (handler != null)
            handler(this, new PropertyChangedEventArgs(propertyName));
      }
      #endregion PropertyChanged
   }
}
