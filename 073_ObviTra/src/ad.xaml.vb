Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Partial Public Class ChecklistWindow
    Inherits System.Windows.Window

#Region "Variables"
    ''' <summary>
    ''' A field declared with Dim at class level is Private, the same as the fields declared with
    ''' Private below it.
    ''' </summary>
    Dim _dataBase As BRANODEX.DataBase
    Dim PMdb2 As BRANODEX.DataBase

    Private _dataTable As DataTable
    ''' <summary>
    ''' This table is kept apart from _dataTable. Reusing one table for both would mix their rows.
    ''' </summary>
    Private PMdtAanvraagDatums As DataTable

    Private bBeheerder As Boolean

    ''' <summary>
    ''' This Public field can be set by whoever opens this window. While it is set, the referenced
    ''' PersonnelCardWindow stays reachable for as long as this window is.
    ''' </summary>
    Public parentFormPersoneelsKaart As PersonnelCardWindow
#End Region

    ''' <summary>
    ''' Every element field is WithEvents, so Handles clauses anywhere in this partial class can
    ''' attach to it. Assigning a new object to one of these fields moves those handlers to the new
    ''' object. This field has the class's own type but is a separate field from Me, and its
    ''' handlers fire for whatever instance it holds.
    ''' </summary>
    Friend WithEvents frmVerlofBeoordelen As ChecklistWindow
    Friend WithEvents LayoutRoot As Grid
    Friend WithEvents lblVerlofverantwoordelijke As TextBlock

    ''' <summary>
    ''' Each of the twelve month blocks declares 42 day boxes, which is 6 × 7. Six rows of seven is
    ''' the most a month can need: a 31-day month whose first day lands in the last column uses 1
    ''' cell in the first row, and its other 30 days need 5 more rows.
    ''' </summary>
    Friend WithEvents grd01 As Grid
    Friend WithEvents wrap01 As WrapPanel
    Friend WithEvents chkMa011 As CheckBox
    Friend WithEvents chkMa012 As CheckBox
    Friend WithEvents chkMa013 As CheckBox
    Friend WithEvents chkMa014 As CheckBox
    Friend WithEvents chkMa015 As CheckBox
    Friend WithEvents chkMa016 As CheckBox
    Friend WithEvents chkMa017 As CheckBox
    Friend WithEvents chkMa018 As CheckBox
    Friend WithEvents chkMa019 As CheckBox
    Friend WithEvents chkMa0110 As CheckBox
    Friend WithEvents chkMa0111 As CheckBox
    Friend WithEvents chkMa0112 As CheckBox
    Friend WithEvents chkMa0113 As CheckBox
    Friend WithEvents chkMa0114 As CheckBox
    Friend WithEvents chkMa0115 As CheckBox
    Friend WithEvents chkMa0116 As CheckBox
    Friend WithEvents chkMa0117 As CheckBox
    Friend WithEvents chkMa0118 As CheckBox
    Friend WithEvents chkMa0119 As CheckBox
    Friend WithEvents chkMa0120 As CheckBox
    Friend WithEvents chkMa0121 As CheckBox
    Friend WithEvents chkMa0122 As CheckBox
    Friend WithEvents chkMa0123 As CheckBox
    Friend WithEvents chkMa0124 As CheckBox
    Friend WithEvents chkMa0125 As CheckBox
    Friend WithEvents chkMa0126 As CheckBox
    Friend WithEvents chkMa0127 As CheckBox
    Friend WithEvents chkMa0128 As CheckBox
    ''' <summary>
    ''' From here to the end of this block the boxes carry a different prefix, but the trailing
    ''' number keeps running from 29 to 42. A name built from one prefix and a running number would
    ''' not match every box in this block.
    ''' </summary>
    Friend WithEvents Section1CheckBox0129 As CheckBox
    Friend WithEvents Section1CheckBox0130 As CheckBox
    Friend WithEvents Section1CheckBox0131 As CheckBox
    Friend WithEvents Section1CheckBox0132 As CheckBox
    Friend WithEvents Section1CheckBox0133 As CheckBox
    Friend WithEvents Section1CheckBox0134 As CheckBox
    Friend WithEvents Section1CheckBox0135 As CheckBox
    Friend WithEvents Section1CheckBox0136 As CheckBox
    Friend WithEvents Section1CheckBox0137 As CheckBox
    Friend WithEvents Section1CheckBox0138 As CheckBox
    Friend WithEvents Section1CheckBox0139 As CheckBox
    Friend WithEvents Section1CheckBox0140 As CheckBox
    Friend WithEvents Section1CheckBox0141 As CheckBox
    Friend WithEvents Section1CheckBox0142 As CheckBox

    Friend WithEvents Section2Grid As Grid
    Friend WithEvents wrap02 As WrapPanel
    Friend WithEvents Section2CheckBox021 As CheckBox
    Friend WithEvents Section2CheckBox022 As CheckBox
    Friend WithEvents Section2CheckBox023 As CheckBox
    Friend WithEvents Section2CheckBox024 As CheckBox
    Friend WithEvents Section2CheckBox025 As CheckBox
    Friend WithEvents Section2CheckBox026 As CheckBox
    Friend WithEvents Section2CheckBox027 As CheckBox
    Friend WithEvents Section2CheckBox028 As CheckBox
    Friend WithEvents Section2CheckBox029 As CheckBox
    Friend WithEvents Section2CheckBox0210 As CheckBox
    Friend WithEvents Section2CheckBox0211 As CheckBox
    Friend WithEvents Section2CheckBox0212 As CheckBox
    Friend WithEvents Section2CheckBox0213 As CheckBox
    Friend WithEvents Section2CheckBox0214 As CheckBox
    Friend WithEvents Section2CheckBox0215 As CheckBox
    Friend WithEvents Section2CheckBox0216 As CheckBox
    Friend WithEvents Section2CheckBox0217 As CheckBox
    Friend WithEvents Section2CheckBox0218 As CheckBox
    Friend WithEvents Section2CheckBox0219 As CheckBox
    Friend WithEvents Section2CheckBox0220 As CheckBox
    Friend WithEvents Section2CheckBox0221 As CheckBox
    Friend WithEvents Section2CheckBox0222 As CheckBox
    Friend WithEvents Section2CheckBox0223 As CheckBox
    Friend WithEvents Section2CheckBox0224 As CheckBox
    Friend WithEvents Section2CheckBox0225 As CheckBox
    Friend WithEvents Section2CheckBox0226 As CheckBox
    Friend WithEvents Section2CheckBox0227 As CheckBox
    Friend WithEvents Section2CheckBox0228 As CheckBox
    Friend WithEvents Section2CheckBox0229 As CheckBox
    Friend WithEvents Section2CheckBox0230 As CheckBox
    Friend WithEvents Section2CheckBox0231 As CheckBox
    Friend WithEvents Section2CheckBox0232 As CheckBox
    Friend WithEvents Section2CheckBox0233 As CheckBox
    Friend WithEvents Section2CheckBox0234 As CheckBox
    Friend WithEvents Section2CheckBox0235 As CheckBox
    Friend WithEvents Section2CheckBox0236 As CheckBox
    Friend WithEvents Section2CheckBox0237 As CheckBox
    Friend WithEvents Section2CheckBox0238 As CheckBox
    Friend WithEvents Section2CheckBox0239 As CheckBox
    Friend WithEvents Section2CheckBox0240 As CheckBox
    Friend WithEvents Section2CheckBox0241 As CheckBox
    Friend WithEvents Section2CheckBox0242 As CheckBox

    Friend WithEvents Section3Grid As Grid
    Friend WithEvents wrap03 As WrapPanel
    Friend WithEvents Section3CheckBox031 As CheckBox
    Friend WithEvents Section3CheckBox032 As CheckBox
    Friend WithEvents Section3CheckBox033 As CheckBox
    Friend WithEvents Section3CheckBox034 As CheckBox
    Friend WithEvents Section3CheckBox035 As CheckBox
    Friend WithEvents Section3CheckBox036 As CheckBox
    Friend WithEvents Section3CheckBox037 As CheckBox
    Friend WithEvents Section3CheckBox038 As CheckBox
    Friend WithEvents Section3CheckBox039 As CheckBox
    Friend WithEvents Section3CheckBox0310 As CheckBox
    Friend WithEvents Section3CheckBox0311 As CheckBox
    Friend WithEvents Section3CheckBox0312 As CheckBox
    Friend WithEvents Section3CheckBox0313 As CheckBox
    ''' <summary>
    ''' The prefix changes here, partway through block 03: boxes 1 to 13 use one prefix and boxes 14
    ''' to 42 use another. Any code that builds box names has to allow for both.
    ''' </summary>
    Friend WithEvents chkMa0314 As CheckBox
    Friend WithEvents chkMa0315 As CheckBox
    Friend WithEvents chkMa0316 As CheckBox
    Friend WithEvents chkMa0317 As CheckBox
    Friend WithEvents chkMa0318 As CheckBox
    Friend WithEvents chkMa0319 As CheckBox
    Friend WithEvents chkMa0320 As CheckBox
    Friend WithEvents chkMa0321 As CheckBox
    Friend WithEvents chkMa0322 As CheckBox
    Friend WithEvents chkMa0323 As CheckBox
    Friend WithEvents chkMa0324 As CheckBox
    Friend WithEvents chkMa0325 As CheckBox
    Friend WithEvents chkMa0326 As CheckBox
    Friend WithEvents chkMa0327 As CheckBox
    Friend WithEvents chkMa0328 As CheckBox
    Friend WithEvents chkMa0329 As CheckBox
    Friend WithEvents chkMa0330 As CheckBox
    Friend WithEvents chkMa0331 As CheckBox
    Friend WithEvents chkMa0332 As CheckBox
    Friend WithEvents chkMa0333 As CheckBox
    Friend WithEvents chkMa0334 As CheckBox
    Friend WithEvents chkMa0335 As CheckBox
    Friend WithEvents chkMa0336 As CheckBox
    Friend WithEvents chkMa0337 As CheckBox
    Friend WithEvents chkMa0338 As CheckBox
    Friend WithEvents chkMa0339 As CheckBox
    Friend WithEvents chkMa0340 As CheckBox
    Friend WithEvents chkMa0341 As CheckBox
    Friend WithEvents chkMa0342 As CheckBox

    Friend WithEvents grd04 As Grid
    Friend WithEvents wrap04 As WrapPanel
    Friend WithEvents chkMa041 As CheckBox
    Friend WithEvents chkMa042 As CheckBox
    Friend WithEvents chkMa043 As CheckBox
    Friend WithEvents chkMa044 As CheckBox
    Friend WithEvents chkMa045 As CheckBox
    Friend WithEvents chkMa046 As CheckBox
    Friend WithEvents chkMa047 As CheckBox
    Friend WithEvents chkMa048 As CheckBox
    Friend WithEvents chkMa049 As CheckBox
    Friend WithEvents chkMa0410 As CheckBox
    Friend WithEvents chkMa0411 As CheckBox
    Friend WithEvents chkMa0412 As CheckBox
    Friend WithEvents chkMa0413 As CheckBox
    Friend WithEvents chkMa0414 As CheckBox
    Friend WithEvents chkMa0415 As CheckBox
    Friend WithEvents chkMa0416 As CheckBox
    Friend WithEvents chkMa0417 As CheckBox
    Friend WithEvents chkMa0418 As CheckBox
    Friend WithEvents chkMa0419 As CheckBox
    Friend WithEvents chkMa0420 As CheckBox
    Friend WithEvents chkMa0421 As CheckBox
    Friend WithEvents chkMa0422 As CheckBox
    Friend WithEvents chkMa0423 As CheckBox
    Friend WithEvents chkMa0424 As CheckBox
    Friend WithEvents chkMa0425 As CheckBox
    Friend WithEvents chkMa0426 As CheckBox
    Friend WithEvents chkMa0427 As CheckBox
    Friend WithEvents chkMa0428 As CheckBox
    Friend WithEvents chkMa0429 As CheckBox
    Friend WithEvents chkMa0430 As CheckBox
    Friend WithEvents chkMa0431 As CheckBox
    Friend WithEvents chkMa0432 As CheckBox
    Friend WithEvents chkMa0433 As CheckBox
    Friend WithEvents chkMa0434 As CheckBox
    Friend WithEvents chkMa0435 As CheckBox
    Friend WithEvents chkMa0436 As CheckBox
    Friend WithEvents chkMa0437 As CheckBox
    Friend WithEvents chkMa0438 As CheckBox
    Friend WithEvents chkMa0439 As CheckBox
    Friend WithEvents chkMa0440 As CheckBox
    Friend WithEvents chkMa0441 As CheckBox
    Friend WithEvents chkMa0442 As CheckBox

    Friend WithEvents SectionGrid05 As Grid
    Friend WithEvents wrap05 As WrapPanel
    Friend WithEvents Section05Check1 As CheckBox
    Friend WithEvents Section05Check2 As CheckBox
    Friend WithEvents Section05Check3 As CheckBox
    Friend WithEvents Section05Check4 As CheckBox
    Friend WithEvents Section05Check5 As CheckBox
    Friend WithEvents Section05Check6 As CheckBox
    Friend WithEvents Section05Check7 As CheckBox
    Friend WithEvents Section05Check8 As CheckBox
    Friend WithEvents Section05Check9 As CheckBox
    Friend WithEvents Section05Check10 As CheckBox
    Friend WithEvents Section05Check11 As CheckBox
    Friend WithEvents Section05Check12 As CheckBox
    Friend WithEvents Section05Check13 As CheckBox
    Friend WithEvents Section05Check14 As CheckBox
    Friend WithEvents Section05Check15 As CheckBox
    Friend WithEvents Section05Check16 As CheckBox
    Friend WithEvents Section05Check17 As CheckBox
    Friend WithEvents Section05Check18 As CheckBox
    Friend WithEvents Section05Check19 As CheckBox
    Friend WithEvents Section05Check20 As CheckBox
    Friend WithEvents Section05Check21 As CheckBox
    Friend WithEvents Section05Check22 As CheckBox
    Friend WithEvents Section05Check23 As CheckBox
    Friend WithEvents Section05Check24 As CheckBox
    Friend WithEvents Section05Check25 As CheckBox
    Friend WithEvents Section05Check26 As CheckBox
    Friend WithEvents Section05Check27 As CheckBox
    Friend WithEvents Section05Check28 As CheckBox
    Friend WithEvents Section05Check29 As CheckBox
    Friend WithEvents Section05Check30 As CheckBox
    Friend WithEvents Section05Check31 As CheckBox
    Friend WithEvents Section05Check32 As CheckBox
    Friend WithEvents Section05Check33 As CheckBox
    Friend WithEvents Section05Check34 As CheckBox
    Friend WithEvents Section05Check35 As CheckBox
    Friend WithEvents Section05Check36 As CheckBox
    Friend WithEvents Section05Check37 As CheckBox
    Friend WithEvents Section05Check38 As CheckBox
    Friend WithEvents Section05Check39 As CheckBox
    Friend WithEvents Section05Check40 As CheckBox
    Friend WithEvents Section05Check41 As CheckBox
    Friend WithEvents Section05Check42 As CheckBox

    Friend WithEvents SectionGrid06 As Grid
    Friend WithEvents wrap06 As WrapPanel
    Friend WithEvents Section06Check1 As CheckBox
    Friend WithEvents Section06Check2 As CheckBox
    Friend WithEvents Section06Check3 As CheckBox
    Friend WithEvents Section06Check4 As CheckBox
    Friend WithEvents Section06Check5 As CheckBox
    Friend WithEvents Section06Check6 As CheckBox
    Friend WithEvents Section06Check7 As CheckBox
    Friend WithEvents Section06Check8 As CheckBox
    Friend WithEvents Section06Check9 As CheckBox
    Friend WithEvents Section06Check10 As CheckBox
    Friend WithEvents Section06Check11 As CheckBox
    Friend WithEvents Section06Check12 As CheckBox
    Friend WithEvents Section06Check13 As CheckBox
    Friend WithEvents Section06Check14 As CheckBox
    Friend WithEvents Section06Check15 As CheckBox
    Friend WithEvents Section06Check16 As CheckBox
    Friend WithEvents Section06Check17 As CheckBox
    Friend WithEvents Section06Check18 As CheckBox
    Friend WithEvents Section06Check19 As CheckBox
    Friend WithEvents Section06Check20 As CheckBox
    Friend WithEvents Section06Check21 As CheckBox
    Friend WithEvents Section06Check22 As CheckBox
    Friend WithEvents Section06Check23 As CheckBox
    Friend WithEvents Section06Check24 As CheckBox
    Friend WithEvents Section06Check25 As CheckBox
    Friend WithEvents Section06Check26 As CheckBox
    Friend WithEvents Section06Check27 As CheckBox
    ''' <summary>
    ''' The prefix changes again here, partway through block 06: boxes 1 to 27 use one prefix and
    ''' boxes 28 to 42 use another.
    ''' </summary>
    Friend WithEvents chkMa0628 As CheckBox
    Friend WithEvents chkMa0629 As CheckBox
    Friend WithEvents chkMa0630 As CheckBox
    Friend WithEvents chkMa0631 As CheckBox
    Friend WithEvents chkMa0632 As CheckBox
    Friend WithEvents chkMa0633 As CheckBox
    Friend WithEvents chkMa0634 As CheckBox
    Friend WithEvents chkMa0635 As CheckBox
    Friend WithEvents chkMa0636 As CheckBox
    Friend WithEvents chkMa0637 As CheckBox
    Friend WithEvents chkMa0638 As CheckBox
    Friend WithEvents chkMa0639 As CheckBox
    Friend WithEvents chkMa0640 As CheckBox
    Friend WithEvents chkMa0641 As CheckBox
    Friend WithEvents chkMa0642 As CheckBox

    Friend WithEvents grd07 As Grid
    Friend WithEvents wrap07 As WrapPanel
    Friend WithEvents chkMa071 As CheckBox
    Friend WithEvents chkMa072 As CheckBox
    Friend WithEvents chkMa073 As CheckBox
    Friend WithEvents chkMa074 As CheckBox
    Friend WithEvents chkMa075 As CheckBox
    Friend WithEvents chkMa076 As CheckBox
    Friend WithEvents chkMa077 As CheckBox
    Friend WithEvents chkMa078 As CheckBox
    Friend WithEvents chkMa079 As CheckBox
    Friend WithEvents chkMa0710 As CheckBox
    Friend WithEvents chkMa0711 As CheckBox
    Friend WithEvents chkMa0712 As CheckBox
    Friend WithEvents chkMa0713 As CheckBox
    Friend WithEvents chkMa0714 As CheckBox
    Friend WithEvents chkMa0715 As CheckBox
    Friend WithEvents chkMa0716 As CheckBox
    Friend WithEvents chkMa0717 As CheckBox
    Friend WithEvents chkMa0718 As CheckBox
    Friend WithEvents chkMa0719 As CheckBox
    Friend WithEvents chkMa0720 As CheckBox
    Friend WithEvents chkMa0721 As CheckBox
    Friend WithEvents chkMa0722 As CheckBox
    Friend WithEvents chkMa0723 As CheckBox
    Friend WithEvents chkMa0724 As CheckBox
    Friend WithEvents chkMa0725 As CheckBox
    Friend WithEvents chkMa0726 As CheckBox
    Friend WithEvents chkMa0727 As CheckBox
    Friend WithEvents chkMa0728 As CheckBox
    Friend WithEvents chkMa0729 As CheckBox
    Friend WithEvents chkMa0730 As CheckBox
    Friend WithEvents chkMa0731 As CheckBox
    Friend WithEvents chkMa0732 As CheckBox
    Friend WithEvents chkMa0733 As CheckBox
    Friend WithEvents chkMa0734 As CheckBox
    Friend WithEvents chkMa0735 As CheckBox
    Friend WithEvents chkMa0736 As CheckBox
    Friend WithEvents chkMa0737 As CheckBox
    Friend WithEvents chkMa0738 As CheckBox
    Friend WithEvents chkMa0739 As CheckBox
    Friend WithEvents chkMa0740 As CheckBox
    Friend WithEvents chkMa0741 As CheckBox
    Friend WithEvents chkMa0742 As CheckBox

    Friend WithEvents grd08 As Grid
    Friend WithEvents wrap08 As WrapPanel
    Friend WithEvents chkMa081 As CheckBox
    Friend WithEvents chkMa082 As CheckBox
    Friend WithEvents chkMa083 As CheckBox
    Friend WithEvents chkMa084 As CheckBox
    Friend WithEvents chkMa085 As CheckBox
    Friend WithEvents chkMa086 As CheckBox
    Friend WithEvents chkMa087 As CheckBox
    Friend WithEvents chkMa088 As CheckBox
    Friend WithEvents chkMa089 As CheckBox
    Friend WithEvents chkMa0810 As CheckBox
    Friend WithEvents chkMa0811 As CheckBox
    Friend WithEvents chkMa0812 As CheckBox
    Friend WithEvents chkMa0813 As CheckBox
    Friend WithEvents chkMa0814 As CheckBox
    Friend WithEvents chkMa0815 As CheckBox
    Friend WithEvents chkMa0816 As CheckBox
    Friend WithEvents chkMa0817 As CheckBox
    Friend WithEvents chkMa0818 As CheckBox
    Friend WithEvents chkMa0819 As CheckBox
    Friend WithEvents chkMa0820 As CheckBox
    Friend WithEvents chkMa0821 As CheckBox
    Friend WithEvents chkMa0822 As CheckBox
    Friend WithEvents chkMa0823 As CheckBox
    Friend WithEvents chkMa0824 As CheckBox
    Friend WithEvents chkMa0825 As CheckBox
    Friend WithEvents chkMa0826 As CheckBox
    Friend WithEvents chkMa0827 As CheckBox
    Friend WithEvents chkMa0828 As CheckBox
    Friend WithEvents chkMa0829 As CheckBox
    Friend WithEvents chkMa0830 As CheckBox
    Friend WithEvents chkMa0831 As CheckBox
    Friend WithEvents chkMa0832 As CheckBox
    Friend WithEvents chkMa0833 As CheckBox
    Friend WithEvents chkMa0834 As CheckBox
    Friend WithEvents chkMa0835 As CheckBox
    Friend WithEvents chkMa0836 As CheckBox
    Friend WithEvents chkMa0837 As CheckBox
    Friend WithEvents chkMa0838 As CheckBox
    Friend WithEvents chkMa0839 As CheckBox
    Friend WithEvents chkMa0840 As CheckBox
    Friend WithEvents chkMa0841 As CheckBox
    Friend WithEvents chkMa0842 As CheckBox

    Friend WithEvents grd09 As Grid
    Friend WithEvents wrap09 As WrapPanel
    Friend WithEvents chkMa091 As CheckBox
    Friend WithEvents chkMa092 As CheckBox
    Friend WithEvents chkMa093 As CheckBox
    Friend WithEvents chkMa094 As CheckBox
    Friend WithEvents chkMa095 As CheckBox
    Friend WithEvents chkMa096 As CheckBox
    Friend WithEvents chkMa097 As CheckBox
    Friend WithEvents chkMa098 As CheckBox
    Friend WithEvents chkMa099 As CheckBox
    Friend WithEvents chkMa0910 As CheckBox
    Friend WithEvents chkMa0911 As CheckBox
    Friend WithEvents chkMa0912 As CheckBox
    Friend WithEvents chkMa0913 As CheckBox
    Friend WithEvents chkMa0914 As CheckBox
    Friend WithEvents chkMa0915 As CheckBox
    Friend WithEvents chkMa0916 As CheckBox
    Friend WithEvents chkMa0917 As CheckBox
    Friend WithEvents chkMa0918 As CheckBox
    Friend WithEvents chkMa0919 As CheckBox
    Friend WithEvents chkMa0920 As CheckBox
    Friend WithEvents chkMa0921 As CheckBox
    Friend WithEvents chkMa0922 As CheckBox
    Friend WithEvents chkMa0923 As CheckBox
    Friend WithEvents chkMa0924 As CheckBox
    Friend WithEvents chkMa0925 As CheckBox
    Friend WithEvents chkMa0926 As CheckBox
    Friend WithEvents chkMa0927 As CheckBox
    Friend WithEvents chkMa0928 As CheckBox
    Friend WithEvents chkMa0929 As CheckBox
    Friend WithEvents chkMa0930 As CheckBox
    Friend WithEvents chkMa0931 As CheckBox
    Friend WithEvents chkMa0932 As CheckBox
    Friend WithEvents chkMa0933 As CheckBox
    Friend WithEvents chkMa0934 As CheckBox
    Friend WithEvents chkMa0935 As CheckBox
    Friend WithEvents chkMa0936 As CheckBox
    Friend WithEvents chkMa0937 As CheckBox
    Friend WithEvents chkMa0938 As CheckBox
    Friend WithEvents chkMa0939 As CheckBox
    Friend WithEvents chkMa0940 As CheckBox
    Friend WithEvents chkMa0941 As CheckBox
    Friend WithEvents chkMa0942 As CheckBox

    Friend WithEvents grd10 As Grid
    Friend WithEvents wrap10 As WrapPanel
    Friend WithEvents chkMa101 As CheckBox
    Friend WithEvents chkMa102 As CheckBox
    Friend WithEvents chkMa103 As CheckBox
    Friend WithEvents chkMa104 As CheckBox
    Friend WithEvents chkMa105 As CheckBox
    Friend WithEvents chkMa106 As CheckBox
    Friend WithEvents chkMa107 As CheckBox
    Friend WithEvents chkMa108 As CheckBox
    Friend WithEvents chkMa109 As CheckBox
    Friend WithEvents chkMa1010 As CheckBox
    Friend WithEvents chkMa1011 As CheckBox
    Friend WithEvents chkMa1012 As CheckBox
    Friend WithEvents chkMa1013 As CheckBox
    Friend WithEvents chkMa1014 As CheckBox
    Friend WithEvents chkMa1015 As CheckBox
    Friend WithEvents chkMa1016 As CheckBox
    Friend WithEvents chkMa1017 As CheckBox
    Friend WithEvents chkMa1018 As CheckBox
    Friend WithEvents chkMa1019 As CheckBox
    Friend WithEvents chkMa1020 As CheckBox
    Friend WithEvents chkMa1021 As CheckBox
    Friend WithEvents chkMa1022 As CheckBox
    Friend WithEvents chkMa1023 As CheckBox
    Friend WithEvents chkMa1024 As CheckBox
    Friend WithEvents chkMa1025 As CheckBox
    Friend WithEvents chkMa1026 As CheckBox
    Friend WithEvents chkMa1027 As CheckBox
    Friend WithEvents chkMa1028 As CheckBox
    Friend WithEvents chkMa1029 As CheckBox
    Friend WithEvents chkMa1030 As CheckBox
    Friend WithEvents chkMa1031 As CheckBox
    Friend WithEvents chkMa1032 As CheckBox
    Friend WithEvents chkMa1033 As CheckBox
    Friend WithEvents chkMa1034 As CheckBox
    Friend WithEvents chkMa1035 As CheckBox
    Friend WithEvents chkMa1036 As CheckBox
    Friend WithEvents chkMa1037 As CheckBox
    Friend WithEvents chkMa1038 As CheckBox
    Friend WithEvents chkMa1039 As CheckBox
    Friend WithEvents chkMa1040 As CheckBox
    Friend WithEvents chkMa1041 As CheckBox
    Friend WithEvents chkMa1042 As CheckBox

    Friend WithEvents grd11 As Grid
    Friend WithEvents wrap11 As WrapPanel
    Friend WithEvents chkMa111 As CheckBox
    Friend WithEvents chkMa112 As CheckBox
    Friend WithEvents chkMa113 As CheckBox
    Friend WithEvents chkMa114 As CheckBox
    Friend WithEvents chkMa115 As CheckBox
    Friend WithEvents chkMa116 As CheckBox
    Friend WithEvents chkMa117 As CheckBox
    Friend WithEvents chkMa118 As CheckBox
    Friend WithEvents chkMa119 As CheckBox
    Friend WithEvents chkMa1110 As CheckBox
    Friend WithEvents chkMa1111 As CheckBox
    Friend WithEvents chkMa1112 As CheckBox
    Friend WithEvents chkMa1113 As CheckBox
    Friend WithEvents chkMa1114 As CheckBox
    Friend WithEvents chkMa1115 As CheckBox
    Friend WithEvents chkMa1116 As CheckBox
    Friend WithEvents chkMa1117 As CheckBox
    Friend WithEvents chkMa1118 As CheckBox
    Friend WithEvents chkMa1119 As CheckBox
    Friend WithEvents chkMa1120 As CheckBox
    Friend WithEvents chkMa1121 As CheckBox
    Friend WithEvents chkMa1122 As CheckBox
    Friend WithEvents chkMa1123 As CheckBox
    Friend WithEvents chkMa1124 As CheckBox
    Friend WithEvents chkMa1125 As CheckBox
    Friend WithEvents chkMa1126 As CheckBox


End Class
