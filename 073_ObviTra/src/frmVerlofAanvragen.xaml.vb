Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports PM.DomainModel.Modules.Shared
Imports PM.ModuleShared
Imports PM.TextBoxFormatting

Partial Public Class LeaveRequestWindow
    Inherits System.Windows.Window

#Region "Algemene en module variabelen"

#Region "PMDB verwijzing "

    ''' <summary>
    ''' Both database references start as Nothing and are not ReadOnly. These declarations create no
    ''' instance, so each one stays Nothing until some method of this class assigns it.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase
    ''' <summary>
    ''' PMdb2 is a separate field of the same BRANODEX.DataBase type as PMdb, so the two can refer
    ''' to different objects, and assigning or replacing one leaves the other as it was.
    ''' </summary>
    Private PMdb2 As BRANODEX.DataBase


#End Region

#Region "Algemene datatable enz..verwijzing"

    ''' <summary>
    ''' These DataTable fields start as Nothing. Each year has its own member (virtualPMdtJaar1,
    ''' virtualPMdtJaar2), so an update to one year does not touch the other.
    ''' </summary>
    Private PMdt As DataTable


#End Region

#Region "Algemene variabelen  die globaal in deze module gebruikt worden  "

    'Id van de gebruiker die opgeroepen is vooor aanvraag verlof
    Private bBeheerder As Boolean
    'Bepaald  of aanvrage door gebruiker kan gebeuren of worden aangepast
    'Id van de verlofverantwoordelijke
    'Jaartal
    'Maandnummer in februari 1 , februari 2

    'Jaartal eerste jaar
    ''Jaartal tweede jaar
    'Recht op verlof eerste jaar
    'Recht op verlof tweede jaar
    'Totaal overeenkomstig verlof getoogen in eerste jaar
    'Totaal overeenkomstig verlof getoogen in tweede jaar
    'Virtueel recht in eerste jaar
    'Virtueel recht in tweede jaar
    'Werkcodes
#End Region

#End Region

    ''' <summary>
    ''' This field is typed as LeaveRequestWindow, the class it is declared in. Being WithEvents,
    ''' any method with a Handles clause naming it is attached to whichever instance the field
    ''' currently holds. Assigning a new instance moves those handlers to it, and assigning Nothing
    ''' detaches them.
    ''' </summary>
    Friend WithEvents frmVerlofAanvragen As ObviTra.LeaveRequestWindow
    ''' <summary>
    ''' Section02Check21 to Section02Check42 continue the count after chkMa0220, giving 20 + 22 = 42
    ''' boxes for block 02. A name built from the chkMa02 pattern reaches only boxes 1 to 20.
    ''' </summary>
    Friend WithEvents Section02Check21 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Each field from here to Section02Check42 adds one box, and the number after Check is the
    ''' box's position in block 02. Section02Check22 is box 22, and the run from 21 to 42 holds 42 -
    ''' 21 + 1 = 22 boxes.
    ''' </summary>
    Friend WithEvents Section02Check22 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Because this field is WithEvents, a method can declare Handles Section02Check23.Checked,
    ''' Unchecked or Click and receive that box's events for as long as the field holds it.
    ''' </summary>
    Friend WithEvents Section02Check23 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check24 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check25 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check26 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check27 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check28 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check29 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check30 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' A box such as Section02Check30 is read through IsChecked, which is a Nullable(Of Boolean).
    ''' When it is Nothing, in the indeterminate state, a test written as If box.IsChecked = True
    ''' evaluates to Nothing, and the If treats that as not checked.
    ''' </summary>
    Friend WithEvents Section02Check31 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check32 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check33 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check34 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check35 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check36 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check37 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check38 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check39 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check40 As System.Windows.Controls.CheckBox
    Friend WithEvents Section02Check41 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Section02Check42 is box 42, the last of block 02. The next field is Section03Grid, so the
    ''' declarations of block 03 start right after it.
    ''' </summary>
    Friend WithEvents Section02Check42 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Block 03 has no grd03 or lbl03. Its grid, all 42 boxes and its label use the Section03
    ''' prefix, and wrap03 is the only member of the block named in the grd/wrap style.
    ''' </summary>
    Friend WithEvents Section03Grid As System.Windows.Controls.Grid
    ''' <summary>
    ''' Block 03 boxes are numbered from 1 with no leading zero, so the first is Section03Check1
    ''' rather than Section03Check01. A name built as "Section03Check" &amp; n, with n from 1 to 42,
    ''' matches each box of this block.
    ''' </summary>
    Friend WithEvents Section03Check1 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check2 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check3 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check4 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check5 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check6 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check7 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check8 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check9 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' From Section03Check10 on the number has two digits, so sorting these names as text puts
    ''' Section03Check10 before Section03Check2. Code that orders them must compare the number after
    ''' Check as an integer.
    ''' </summary>
    Friend WithEvents Section03Check10 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check11 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check12 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check13 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check14 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check15 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check16 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check17 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check18 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check19 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check20 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Unlike block 02, block 03 keeps one prefix past box 20, so Section03Check21 to
    ''' Section03Check42 follow on with no change of name.
    ''' </summary>
    Friend WithEvents Section03Check21 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check22 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check23 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check24 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check25 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check26 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check27 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check28 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check29 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Section03Check30, like every CheckBox field declared here, is Friend, so code anywhere in
    ''' the same assembly can read or set it, not only code in this class.
    ''' </summary>
    Friend WithEvents Section03Check30 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check31 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check32 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check33 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check34 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check35 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check36 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check37 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check38 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check39 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check40 As System.Windows.Controls.CheckBox
    Friend WithEvents Section03Check41 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Section03Check42 closes block 03 at 42 boxes. Section04Grid follows and opens block 04.
    ''' </summary>
    Friend WithEvents Section03Check42 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Like Section03Grid, this grid is declared ahead of its block's boxes, so each block's
    ''' declarations run grid first and then boxes in rising order.
    ''' </summary>
    Friend WithEvents Section04Grid As System.Windows.Controls.Grid
    ''' <summary>
    ''' Block 04 mixes two prefixes: Section04Check1 to Section04Check5, then OptionCheck046 to
    ''' OptionCheck0442, giving 5 + 37 = 42.
    ''' </summary>
    Friend WithEvents Section04Check1 As System.Windows.Controls.CheckBox
    Friend WithEvents Section04Check2 As System.Windows.Controls.CheckBox
    Friend WithEvents Section04Check3 As System.Windows.Controls.CheckBox
    Friend WithEvents Section04Check4 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Section04Check5 is box 5 and the last field with the Section04 prefix. Box 6 of block 04 is
    ''' OptionCheck046.
    ''' </summary>
    Friend WithEvents Section04Check5 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' After OptionCheck, the suffix joins the block number 04 and the box number. OptionCheck046
    ''' is block 04, box 6, so the box number is whatever follows the first two digits of the
    ''' suffix.
    ''' </summary>
    Friend WithEvents OptionCheck046 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck047 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck048 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck049 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' At box 10 the suffix grows from three digits to four: OptionCheck049 is box 9 and
    ''' OptionCheck0410 is box 10. Splitting after the first digit instead of the first two would
    ''' read 0410 as block 0, box 410.
    ''' </summary>
    Friend WithEvents OptionCheck0410 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0411 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0412 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0413 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0414 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0415 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0416 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Each OptionCheck04 field is a CheckBox, whose Checked and Unchecked events fire whenever
    ''' IsChecked changes, whether by a click or by code setting IsChecked. A handler on such a box
    ''' therefore also runs when code fills the block.
    ''' </summary>
    Friend WithEvents OptionCheck0417 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0418 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0419 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0420 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0421 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0422 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0423 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0424 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0425 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0426 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0427 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0428 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0429 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0430 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0431 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0432 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0433 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0434 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0435 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0436 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0437 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0438 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0439 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0440 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0441 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' OptionCheck0442 is box 42 and closes block 04. The next field, ItemGrid, opens block 05.
    ''' </summary>
    Friend WithEvents OptionCheck0442 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' ItemGrid, with no number, is block 05's grid. ItemGrid11 and ItemGrid12 belong to blocks 11
    ''' and 12.
    ''' </summary>
    Friend WithEvents ItemGrid As System.Windows.Controls.Grid
    ''' <summary>
    ''' OptionCheck051 to OptionCheck0534 are boxes 1 to 34 of block 05. The last eight follow as
    ''' Group5Option1 to Group5Option8, giving 34 + 8 = 42, so Group5Option1 stands at box 35, not
    ''' box 1.
    ''' </summary>
    Friend WithEvents OptionCheck051 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck052 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck053 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck054 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck055 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck056 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck057 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck058 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck059 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' OptionCheck0510 is block 05, box 10. As text it sorts before OptionCheck052, because after
    ''' the shared 05 the character 1 comes before 2.
    ''' </summary>
    Friend WithEvents OptionCheck0510 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0511 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0512 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0513 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0514 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0515 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0516 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0517 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0518 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0519 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0520 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' OptionCheck0521 is box 21. The suffix keeps the block prefix 05 for every box, so box n of
    ''' this block is named OptionCheck05 followed by n, with no padding.
    ''' </summary>
    Friend WithEvents OptionCheck0521 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0522 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0523 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0524 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0525 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0526 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0527 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0528 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0529 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0530 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0531 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0532 As System.Windows.Controls.CheckBox
    Friend WithEvents OptionCheck0533 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' OptionCheck0534 is box 34 and the last field with the OptionCheck05 prefix. The fields after
    ''' it use a Group07 prefix.
    ''' </summary>
    Friend WithEvents OptionCheck0534 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' From here the names carry Group07, with item numbers 20 to 42 placed between Item and
    ''' CheckBox. This run has 42 - 20 + 1 = 23 boxes, each numbered one above the field before it.
    ''' </summary>
    Friend WithEvents Group07Item20CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item21CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item22CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item23CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item24CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item25CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item26CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item27CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item28CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item29CheckBox As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Group07Item30CheckBox keeps its number in the middle of the name, so the name for item n is
    ''' built as "Group07Item" &amp; n &amp; "CheckBox". This differs from the Option and
    ''' OptionCheck fields, where n is appended at the end.
    ''' </summary>
    Friend WithEvents Group07Item30CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item31CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item32CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item33CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item34CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item35CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item36CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item37CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item38CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item39CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item40CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group07Item41CheckBox As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Group07Item42CheckBox ends the Group07 run at item 42. Group08Grid follows and opens block
    ''' 08, with its grid declared ahead of its boxes.
    ''' </summary>
    Friend WithEvents Group07Item42CheckBox As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Block 08 uses Group08 names for all 42 boxes, with the number between Item and CheckBox.
    ''' </summary>
    Friend WithEvents Group08Grid As System.Windows.Controls.Grid
    ''' <summary>
    ''' Box numbers in block 08 carry no leading zero: the first is Group08Item1CheckBox, not
    ''' Group08Item01CheckBox, and Group08Item10CheckBox follows Group08Item9CheckBox.
    ''' </summary>
    Friend WithEvents Group08Item1CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item2CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item3CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item4CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item5CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item6CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item7CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item8CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item9CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item10CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item11CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item12CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item13CheckBox As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Because the number sits before CheckBox, a test that looks only at the end of a name such as
    ''' Group08Item14CheckBox cannot find the box number. The number must be read between Item and
    ''' CheckBox.
    ''' </summary>
    Friend WithEvents Group08Item14CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item15CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item16CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item17CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item18CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item19CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item20CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item21CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item22CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item23CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item24CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item25CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item26CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item27CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item28CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item29CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item30CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item31CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item32CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item33CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item34CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item35CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item36CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item37CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item38CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item39CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item40CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group08Item41CheckBox As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Group08Item42CheckBox is the last of the 42 Group08 boxes. Group09Grid opens block 09 next.
    ''' </summary>
    Friend WithEvents Group08Item42CheckBox As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Block 09's grid is declared before its boxes, in the same grid-then-boxes order as
    ''' Section04Grid and Group08Grid.
    ''' </summary>
    Friend WithEvents Group09Grid As System.Windows.Controls.Grid
    ''' <summary>
    ''' Block 09 runs Group09Item1CheckBox to Group09Item4CheckBox, then chkMa095 to chkMa0942,
    ''' giving 4 + 38 = 42.
    ''' </summary>
    Friend WithEvents Group09Item1CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group09Item2CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents Group09Item3CheckBox As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Group09Item4CheckBox is item 4 and the last field with the Group09 prefix. The field after
    ''' it is Option1034.
    ''' </summary>
    Friend WithEvents Group09Item4CheckBox As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Option1034 to Option1042 form a run of 42 - 34 + 1 = 9 boxes, each suffix one above the one
    ''' before, ending at 42.
    ''' </summary>
    Friend WithEvents Option1034 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1035 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1036 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1037 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1038 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1039 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1040 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1041 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Option1042 closes this run. ItemGrid11 follows directly, so no grid field stands between the
    ''' Group09 boxes and Option1034 to Option1042.
    ''' </summary>
    Friend WithEvents Option1042 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' ItemGrid11 opens block 11 and, like the other grids, is declared ahead of its boxes.
    ''' </summary>
    Friend WithEvents ItemGrid11 As System.Windows.Controls.Grid
    ''' <summary>
    ''' In block 11 the suffix again starts with the two-digit block number: Option111 is box 1,
    ''' Option1110 is box 10 and Option1142 is box 42. Option1034 above belongs to block 10, so
    ''' these names can only be read by taking the first two digits as the block.
    ''' </summary>
    Friend WithEvents Option111 As System.Windows.Controls.CheckBox
    Friend WithEvents Option112 As System.Windows.Controls.CheckBox
    Friend WithEvents Option113 As System.Windows.Controls.CheckBox
    Friend WithEvents Option114 As System.Windows.Controls.CheckBox
    Friend WithEvents Option115 As System.Windows.Controls.CheckBox
    Friend WithEvents Option116 As System.Windows.Controls.CheckBox
    Friend WithEvents Option117 As System.Windows.Controls.CheckBox
    Friend WithEvents Option118 As System.Windows.Controls.CheckBox
    Friend WithEvents Option119 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1110 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Every box of block 11 keeps the 11 prefix, so the suffix has three digits for boxes 1 to 9
    ''' (Option111 to Option119) and four digits for boxes 10 to 42 (Option1110 to Option1142).
    ''' Option1111 is box 11.
    ''' </summary>
    Friend WithEvents Option1111 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1112 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1113 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1114 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1115 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1116 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1117 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1118 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1119 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1120 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1121 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1122 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' As text, Option1123 sorts before Option113, because after Option11 the character 2 comes
    ''' before 3. Ordering these boxes needs the numeric part after the first two digits of the
    ''' suffix.
    ''' </summary>
    Friend WithEvents Option1123 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1124 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1125 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1126 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1127 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1128 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1129 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1130 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1131 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1132 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1133 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1134 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1135 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1136 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1137 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1138 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1139 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1140 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1141 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Option1142 is box 42, the last box of block 11. ItemGrid12 follows and opens block 12.
    ''' </summary>
    Friend WithEvents Option1142 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' ItemGrid12 is declared before the boxes of block 12, as ItemGrid11 is for block 11.
    ''' </summary>
    Friend WithEvents ItemGrid12 As System.Windows.Controls.Grid
    ''' <summary>
    ''' Block 12 runs Option121 to Option1218, then LeaveDay1219CheckBox to LeaveDay1242CheckBox,
    ''' giving 18 + 24 = 42, and is closed by LeaveLabel12.
    ''' </summary>
    Friend WithEvents Option121 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Block 12 follows the block 11 pattern with the prefix 12: Option121 is box 1 and Option122
    ''' is box 2, and the suffix reaches four digits at Option1210.
    ''' </summary>
    Friend WithEvents Option122 As System.Windows.Controls.CheckBox
    Friend WithEvents Option123 As System.Windows.Controls.CheckBox
    Friend WithEvents Option124 As System.Windows.Controls.CheckBox
    Friend WithEvents Option125 As System.Windows.Controls.CheckBox
    Friend WithEvents Option126 As System.Windows.Controls.CheckBox
    Friend WithEvents Option127 As System.Windows.Controls.CheckBox
    Friend WithEvents Option128 As System.Windows.Controls.CheckBox
    Friend WithEvents Option129 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Option1210 and Option1110 differ only in their block digits. A test on the box part alone
    ''' (10) cannot tell which block a box belongs to; the first two digits of the suffix decide
    ''' that.
    ''' </summary>
    Friend WithEvents Option1210 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1211 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1212 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1213 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1214 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1215 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1216 As System.Windows.Controls.CheckBox
    Friend WithEvents Option1217 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Option1218 is box 18 of block 12 and the last field declared in this class, with End Class
    ''' right after it.
    ''' </summary>
    Friend WithEvents Option1218 As System.Windows.Controls.CheckBox

End Class
