#Region "Imports"

Imports System.Windows.Controls

#End Region 'Imports

Partial Public Class LeaveBookingWindow
    Inherits System.Windows.Window

#Region "Variabelen"

#Region "Klassen"

#End Region 'Klassen

#Region "Properties"

    ''' <summary>
    ''' False until assigned.
    ''' </summary>
    Private bBeheerder As Boolean

#End Region 'Properties

#Region "Form"

#End Region 'Form

#Region "Controls"

    ''' <summary>
    ''' WithEvents lets methods of this class attach through a Handles clause. Assigning a new
    ''' object to such a field moves those handlers to it and detaches them from the previous
    ''' object.
    ''' </summary>
    Friend WithEvents frmVerlofAfboeken As LeaveBookingWindow
    ''' <summary>
    ''' LayoutRoot is a Grid, which places each child by its Grid.Row and Grid.Column attached
    ''' properties and never wraps. A child without those values lands in row 0, column 0, drawn
    ''' over any other child already in that cell.
    ''' </summary>
    Friend WithEvents LayoutRoot As Grid
    ''' <summary>
    ''' A TextBlock only displays text and takes no keyboard input. Its Text is a String, so
    ''' whatever it shows must be set from code or a binding.
    ''' </summary>
    Friend WithEvents lblVerlofverantwoordelijke As TextBlock

    ''' <summary>
    ''' Each month panel holds exactly 42 day boxes. Forty-two is six rows of seven, enough for a
    ''' 31-day month whose first day falls in the last column of a seven-day row.
    ''' </summary>
    Friend WithEvents grd01 As Grid
    ''' <summary>
    ''' With its default horizontal orientation, a WrapPanel lays children out in the order they
    ''' were added and starts a new line when the next child no longer fits its width. Seven boxes
    ''' per row therefore depends on the panel width and the box widths. Widening the panel can put
    ''' eight boxes on a row and shift every box after the first row.
    ''' </summary>
    Friend WithEvents wrap01 As WrapPanel
    ''' <summary>
    ''' Month 01 uses one scheme for all 42 boxes: "chkMa01" followed by the unpadded box number.
    ''' For example, box 10 is chkMa0110 and box 42 is chkMa0142.
    ''' </summary>
    Friend WithEvents chkMa011 As CheckBox
    ''' <summary>
    ''' With seven boxes per row, box n sits in row (n − 1) \ 7 + 1 and column (n − 1) Mod 7 + 1.
    ''' Box 2 gives row 1, column 2.
    ''' </summary>
    Friend WithEvents chkMa012 As CheckBox
    Friend WithEvents chkMa013 As CheckBox
    Friend WithEvents chkMa014 As CheckBox
    Friend WithEvents chkMa015 As CheckBox
    Friend WithEvents chkMa016 As CheckBox
    Friend WithEvents chkMa017 As CheckBox
    ''' <summary>
    ''' chkMa018 is box 8, the first box of row 2: (8 − 1) \ 7 + 1 = 2 and (8 − 1) Mod 7 + 1 = 1.
    ''' </summary>
    Friend WithEvents chkMa018 As CheckBox
    Friend WithEvents chkMa019 As CheckBox
    ''' <summary>
    ''' Unpadded numbers sort out of box order as text. Comparing character by character, chkMa0110
    ''' comes before chkMa019, because after the shared chkMa01 the '1' is lower than the '9'.
    ''' </summary>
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
    ''' <summary>
    ''' chkMa0121 is month 01, box 21, the last box of row 3. Because the month always has two
    ''' digits, it cannot be confused with chkMa1218, which is month 12, box 18.
    ''' </summary>
    Friend WithEvents chkMa0121 As CheckBox
    Friend WithEvents chkMa0122 As CheckBox
    Friend WithEvents chkMa0123 As CheckBox
    Friend WithEvents chkMa0124 As CheckBox
    Friend WithEvents chkMa0125 As CheckBox
    Friend WithEvents chkMa0126 As CheckBox
    Friend WithEvents chkMa0127 As CheckBox
    Friend WithEvents chkMa0128 As CheckBox
    Friend WithEvents chkMa0129 As CheckBox
    Friend WithEvents chkMa0130 As CheckBox
    Friend WithEvents chkMa0131 As CheckBox
    Friend WithEvents chkMa0132 As CheckBox
    Friend WithEvents chkMa0133 As CheckBox
    Friend WithEvents chkMa0134 As CheckBox
    ''' <summary>
    ''' chkMa0135 is box 35, the last box of row 5. If a month starts in column c and day d sits in
    ''' box c + d − 1, then a month starting in column 7 puts day 29 here (7 + 29 − 1 = 35).
    ''' </summary>
    Friend WithEvents chkMa0135 As CheckBox
    ''' <summary>
    ''' Box 36 opens row 6. Under the c + d − 1 placement, a month of L days starting in column c
    ''' reaches row 6 only when c + L − 1 ≥ 36; for example, 31 days from column 6 ends at box 36.
    ''' </summary>
    Friend WithEvents chkMa0136 As CheckBox
    Friend WithEvents chkMa0137 As CheckBox
    Friend WithEvents chkMa0138 As CheckBox
    Friend WithEvents chkMa0139 As CheckBox
    Friend WithEvents chkMa0140 As CheckBox
    Friend WithEvents chkMa0141 As CheckBox
    ''' <summary>
    ''' chkMa0142 is row 6, column 7. Under the c + d − 1 placement, the furthest a 31-day month can
    ''' reach is box 37 (7 + 31 − 1), so boxes 38 to 42 hold no day of such a month.
    ''' </summary>
    Friend WithEvents chkMa0142 As CheckBox

    ''' <summary>
    ''' The panel for month 02 is grd02 with wrap02, and its label is Section2Label rather than
    ''' lbl02.
    ''' </summary>
    Friend WithEvents grd02 As Grid
    ''' <summary>
    ''' wrap02 is a separate WrapPanel from wrap01. Each month's boxes wrap within their own panel,
    ''' so a width change in one month's panel does not move the boxes of another.
    ''' </summary>
    Friend WithEvents wrap02 As WrapPanel
    ''' <summary>
    ''' Month 02 boxes 1 to 19 are chkMa021 to chkMa0219.
    ''' </summary>
    Friend WithEvents chkMa021 As CheckBox
    ''' <summary>
    ''' chkMa022 is box 2 of month 02, row 1, column 2.
    ''' </summary>
    Friend WithEvents chkMa022 As CheckBox
    Friend WithEvents chkMa023 As CheckBox
    Friend WithEvents chkMa024 As CheckBox
    Friend WithEvents chkMa025 As CheckBox
    Friend WithEvents chkMa026 As CheckBox
    Friend WithEvents chkMa027 As CheckBox
    Friend WithEvents chkMa028 As CheckBox
    Friend WithEvents chkMa029 As CheckBox
    ''' <summary>
    ''' In chkMa0210 the fixed prefix is chkMa02, so the trailing 10 is the box number: box 10, row
    ''' 2, column 3.
    ''' </summary>
    Friend WithEvents chkMa0210 As CheckBox
    Friend WithEvents chkMa0211 As CheckBox
    Friend WithEvents chkMa0212 As CheckBox
    Friend WithEvents chkMa0213 As CheckBox
    Friend WithEvents chkMa0214 As CheckBox
    Friend WithEvents chkMa0215 As CheckBox
    Friend WithEvents chkMa0216 As CheckBox
    Friend WithEvents chkMa0217 As CheckBox
    Friend WithEvents chkMa0218 As CheckBox
    ''' <summary>
    ''' chkMa0219 is box 19, row 3, column 5. The naming switches right after it, so any code that
    ''' builds a name from a box number must branch between 19 and 20 for this month.
    ''' </summary>
    Friend WithEvents chkMa0219 As CheckBox
    ''' <summary>
    ''' Month 02 boxes 20 to 42 continue as Section2Option01 to Section2Option23. Box n above 19 is
    ''' Section2Option(n − 19), zero-padded, so box 30 is Section2Option11.
    ''' </summary>
    Friend WithEvents Section2Option01 As CheckBox
    ''' <summary>
    ''' Section2Option01 is box 20 (19 + 1), row 3, column 6.
    ''' </summary>
    Friend WithEvents Section2Option02 As CheckBox
    Friend WithEvents Section2Option03 As CheckBox
    Friend WithEvents Section2Option04 As CheckBox
    Friend WithEvents Section2Option05 As CheckBox
    Friend WithEvents Section2Option06 As CheckBox
    Friend WithEvents Section2Option07 As CheckBox
    Friend WithEvents Section2Option08 As CheckBox
    Friend WithEvents Section2Option09 As CheckBox
    Friend WithEvents Section2Option10 As CheckBox
    Friend WithEvents Section2Option11 As CheckBox
    Friend WithEvents Section2Option12 As CheckBox
    Friend WithEvents Section2Option13 As CheckBox
    Friend WithEvents Section2Option14 As CheckBox
    ''' <summary>
    ''' Section2Option15 is box 34 (19 + 15), row 5, column 6.
    ''' </summary>
    Friend WithEvents Section2Option15 As CheckBox
    Friend WithEvents Section2Option16 As CheckBox
    Friend WithEvents Section2Option17 As CheckBox
    Friend WithEvents Section2Option18 As CheckBox
    Friend WithEvents Section2Option19 As CheckBox
    Friend WithEvents Section2Option20 As CheckBox
    Friend WithEvents Section2Option21 As CheckBox
    Friend WithEvents Section2Option22 As CheckBox
    ''' <summary>
    ''' Section2Option23 is box 42 because 42 − 19 = 23. The two-digit pad is enough for this range,
    ''' since the largest suffix is 23.
    ''' </summary>
    Friend WithEvents Section2Option23 As CheckBox

    ''' <summary>
    ''' The panel for month 03 is Section3Grid with wrap03.
    ''' </summary>
    Friend WithEvents Section3Grid As Grid
    ''' <summary>
    ''' wrap03 is the WrapPanel for month 03. It places the boxes by the same wrapping rule as
    ''' wrap01, so the Grid's name style has no effect on box positions.
    ''' </summary>
    Friend WithEvents wrap03 As WrapPanel
    ''' <summary>
    ''' Month 03 uses one scheme for all 42 boxes: Section3Option plus the two-digit box number. Box
    ''' 7 is Section3Option07.
    ''' </summary>
    Friend WithEvents Section3Option01 As CheckBox
    ''' <summary>
    ''' Padding keeps text order equal to box order. Section3Option09 sorts before Section3Option10,
    ''' unlike the unpadded chkMa019 and chkMa0110.
    ''' </summary>
    Friend WithEvents Section3Option02 As CheckBox
    Friend WithEvents Section3Option03 As CheckBox
    Friend WithEvents Section3Option04 As CheckBox
    Friend WithEvents Section3Option05 As CheckBox
    Friend WithEvents Section3Option06 As CheckBox
    Friend WithEvents Section3Option07 As CheckBox
    ''' <summary>
    ''' Section3Option08 is box 8, the first box of row 2.
    ''' </summary>
    Friend WithEvents Section3Option08 As CheckBox
    Friend WithEvents Section3Option09 As CheckBox
    Friend WithEvents Section3Option10 As CheckBox
    Friend WithEvents Section3Option11 As CheckBox
    Friend WithEvents Section3Option12 As CheckBox
    Friend WithEvents Section3Option13 As CheckBox
    Friend WithEvents Section3Option14 As CheckBox
    Friend WithEvents Section3Option15 As CheckBox
    Friend WithEvents Section3Option16 As CheckBox
    Friend WithEvents Section3Option17 As CheckBox
    Friend WithEvents Section3Option18 As CheckBox
    Friend WithEvents Section3Option19 As CheckBox
    Friend WithEvents Section3Option20 As CheckBox
    ''' <summary>
    ''' Section3Option21 is box 21, the last box of row 3, since 21 Mod 7 = 0.
    ''' </summary>
    Friend WithEvents Section3Option21 As CheckBox
    Friend WithEvents Section3Option22 As CheckBox
    Friend WithEvents Section3Option23 As CheckBox
    Friend WithEvents Section3Option24 As CheckBox
    Friend WithEvents Section3Option25 As CheckBox
    Friend WithEvents Section3Option26 As CheckBox
    Friend WithEvents Section3Option27 As CheckBox
    Friend WithEvents Section3Option28 As CheckBox
    Friend WithEvents Section3Option29 As CheckBox
    Friend WithEvents Section3Option30 As CheckBox
    Friend WithEvents Section3Option31 As CheckBox
    Friend WithEvents Section3Option32 As CheckBox
    Friend WithEvents Section3Option33 As CheckBox
    Friend WithEvents Section3Option34 As CheckBox
    Friend WithEvents Section3Option35 As CheckBox
    Friend WithEvents Section3Option36 As CheckBox
    Friend WithEvents Section3Option37 As CheckBox
    Friend WithEvents Section3Option38 As CheckBox
    Friend WithEvents Section3Option39 As CheckBox
    Friend WithEvents Section3Option40 As CheckBox
    Friend WithEvents Section3Option41 As CheckBox
    ''' <summary>
    ''' Section3Option42 is box 42, row 6, column 7, the same slot as chkMa0142 in month 01.
    ''' </summary>
    Friend WithEvents Section3Option42 As CheckBox

    ''' <summary>
    ''' The month Grids use three name styles across the year: grd plus the month (grd01, grd02,
    ''' grd08, grd09), Section plus a digit plus Grid (Section3Grid to Section5Grid), and Section
    ''' plus a spelled word plus Grid (SectionSixGrid, SectionSevenGrid, SectionElevenGrid,
    ''' SectionTwelveGrid). A panel's name therefore cannot be built from its month number alone.
    ''' </summary>
    Friend WithEvents Section4Grid As Grid
    ''' <summary>
    ''' The WrapPanel names declared here keep a single pattern, wrap plus the two-digit month, so
    ''' wrap04 belongs to month 04.
    ''' </summary>
    Friend WithEvents wrap04 As WrapPanel
    ''' <summary>
    ''' Month 04 boxes 1 to 4 are Section4Option01 to Section4Option04.
    ''' </summary>
    Friend WithEvents Section4Option01 As CheckBox
    Friend WithEvents Section4Option02 As CheckBox
    Friend WithEvents Section4Option03 As CheckBox
    ''' <summary>
    ''' Section4Option04 is box 4, row 1, column 4. Box 5 changes to the Ma04…Check scheme.
    ''' </summary>
    Friend WithEvents Section4Option04 As CheckBox
    ''' <summary>
    ''' Month 04 boxes 5 to 42 are named "Ma04" plus the unpadded box number plus "Check". Box 5 is
    ''' Ma045Check and box 42 is Ma0442Check.
    ''' </summary>
    Friend WithEvents Ma045Check As CheckBox
    ''' <summary>
    ''' The box number sits between the month and "Check". Ma046Check is box 6, so Ma0410Check reads
    ''' as box 10, not box 1 followed by a 0.
    ''' </summary>
    Friend WithEvents Ma046Check As CheckBox
    Friend WithEvents Ma047Check As CheckBox
    Friend WithEvents Ma048Check As CheckBox
    Friend WithEvents Ma049Check As CheckBox
    Friend WithEvents Ma0410Check As CheckBox
    Friend WithEvents Ma0411Check As CheckBox
    Friend WithEvents Ma0412Check As CheckBox
    Friend WithEvents Ma0413Check As CheckBox
    Friend WithEvents Ma0414Check As CheckBox
    Friend WithEvents Ma0415Check As CheckBox
    ''' <summary>
    ''' Ma0416Check is box 16, row 3, column 2.
    ''' </summary>
    Friend WithEvents Ma0416Check As CheckBox
    Friend WithEvents Ma0417Check As CheckBox
    Friend WithEvents Ma0418Check As CheckBox
    Friend WithEvents Ma0419Check As CheckBox
    Friend WithEvents Ma0420Check As CheckBox
    Friend WithEvents Ma0421Check As CheckBox
    Friend WithEvents Ma0422Check As CheckBox
    Friend WithEvents Ma0423Check As CheckBox
    Friend WithEvents Ma0424Check As CheckBox
    Friend WithEvents Ma0425Check As CheckBox
    Friend WithEvents Ma0426Check As CheckBox
    Friend WithEvents Ma0427Check As CheckBox
    Friend WithEvents Ma0428Check As CheckBox
    Friend WithEvents Ma0429Check As CheckBox
    Friend WithEvents Ma0430Check As CheckBox
    Friend WithEvents Ma0431Check As CheckBox
    Friend WithEvents Ma0432Check As CheckBox
    Friend WithEvents Ma0433Check As CheckBox
    Friend WithEvents Ma0434Check As CheckBox
    Friend WithEvents Ma0435Check As CheckBox
    Friend WithEvents Ma0436Check As CheckBox
    Friend WithEvents Ma0437Check As CheckBox
    Friend WithEvents Ma0438Check As CheckBox
    Friend WithEvents Ma0439Check As CheckBox
    Friend WithEvents Ma0440Check As CheckBox
    Friend WithEvents Ma0441Check As CheckBox
    ''' <summary>
    ''' Ma0442Check is box 42, row 6, column 7.
    ''' </summary>
    Friend WithEvents Ma0442Check As CheckBox

    ''' <summary>
    ''' Section5Grid uses the digit form of the Section…Grid name, like Section3Grid and
    ''' Section4Grid.
    ''' </summary>
    Friend WithEvents Section5Grid As Grid
    ''' <summary>
    ''' wrap05 follows the same wrap-plus-month pattern, so its name is predictable even though its
    ''' Grid's name is not.
    ''' </summary>
    Friend WithEvents wrap05 As WrapPanel
    ''' <summary>
    ''' Month 05 boxes 1 to 33 follow the Ma05…Check pattern, so box 33 is Ma0533Check.
    ''' </summary>
    Friend WithEvents Ma051Check As CheckBox
    ''' <summary>
    ''' Month 05 uses the Ma…Check form from box 1, while month 04 starts it at box 5. Ma052Check is
    ''' box 2.
    ''' </summary>
    Friend WithEvents Ma052Check As CheckBox
    Friend WithEvents Ma053Check As CheckBox
    Friend WithEvents Ma054Check As CheckBox
    Friend WithEvents Ma055Check As CheckBox
    Friend WithEvents Ma056Check As CheckBox
    Friend WithEvents Ma057Check As CheckBox
    Friend WithEvents Ma058Check As CheckBox
    Friend WithEvents Ma059Check As CheckBox
    Friend WithEvents Ma0510Check As CheckBox
    Friend WithEvents Ma0511Check As CheckBox
    Friend WithEvents Ma0512Check As CheckBox
    Friend WithEvents Ma0513Check As CheckBox
    Friend WithEvents Ma0514Check As CheckBox
    Friend WithEvents Ma0515Check As CheckBox
    Friend WithEvents Ma0516Check As CheckBox
    Friend WithEvents Ma0517Check As CheckBox
    Friend WithEvents Ma0518Check As CheckBox
    Friend WithEvents Ma0519Check As CheckBox
    Friend WithEvents Ma0520Check As CheckBox
    Friend WithEvents Ma0521Check As CheckBox
    Friend WithEvents Ma0522Check As CheckBox
    Friend WithEvents Ma0523Check As CheckBox
    Friend WithEvents Ma0524Check As CheckBox
    Friend WithEvents Ma0525Check As CheckBox
    Friend WithEvents Ma0526Check As CheckBox
    Friend WithEvents Ma0527Check As CheckBox
    Friend WithEvents Ma0528Check As CheckBox
    Friend WithEvents Ma0529Check As CheckBox
    Friend WithEvents Ma0530Check As CheckBox
    Friend WithEvents Ma0531Check As CheckBox
    Friend WithEvents Ma0532Check As CheckBox
    ''' <summary>
    ''' Ma0533Check is box 33, row 5, column 5. The next box, 34, is SectionFiveOption34.
    ''' </summary>
    Friend WithEvents Ma0533Check As CheckBox
    ''' <summary>
    ''' Month 05 boxes 34 to 42 are SectionFiveOption34 to SectionFiveOption42. These names keep the
    ''' box number itself, not an offset.
    ''' </summary>
    Friend WithEvents SectionFiveOption34 As CheckBox
    ''' <summary>
    ''' SectionFiveOption35 is box 35, the last box of row 5. The suffix is the box itself, while in
    ''' month 02 a SectionNOption suffix is the box minus 19.
    ''' </summary>
    Friend WithEvents SectionFiveOption35 As CheckBox
    Friend WithEvents SectionFiveOption36 As CheckBox
    Friend WithEvents SectionFiveOption37 As CheckBox
    Friend WithEvents SectionFiveOption38 As CheckBox
    Friend WithEvents SectionFiveOption39 As CheckBox
    Friend WithEvents SectionFiveOption40 As CheckBox
    Friend WithEvents SectionFiveOption41 As CheckBox
    ''' <summary>
    ''' SectionFiveOption42 is box 42, row 6, column 7.
    ''' </summary>
    Friend WithEvents SectionFiveOption42 As CheckBox

    ''' <summary>
    ''' SectionSixGrid begins the spelled-word form of the Grid names.
    ''' </summary>
    Friend WithEvents SectionSixGrid As Grid
    ''' <summary>
    ''' wrap06 is month 06's WrapPanel.
    ''' </summary>
    Friend WithEvents wrap06 As WrapPanel
    ''' <summary>
    ''' Month 06 uses SectionSixOption plus the unpadded box number for all 42 boxes. Box 5 is
    ''' SectionSixOption5, not SectionSixOption05.
    ''' </summary>
    Friend WithEvents SectionSixOption1 As CheckBox
    ''' <summary>
    ''' SectionSixOption2 is box 2. With unpadded numbers, SectionSixOption10 sorts before
    ''' SectionSixOption2 as text.
    ''' </summary>
    Friend WithEvents SectionSixOption2 As CheckBox
    Friend WithEvents SectionSixOption3 As CheckBox
    Friend WithEvents SectionSixOption4 As CheckBox
    Friend WithEvents SectionSixOption5 As CheckBox
    Friend WithEvents SectionSixOption6 As CheckBox
    Friend WithEvents SectionSixOption7 As CheckBox
    Friend WithEvents SectionSixOption8 As CheckBox
    Friend WithEvents SectionSixOption9 As CheckBox
    ''' <summary>
    ''' SectionSixOption10 is box 10, row 2, column 3.
    ''' </summary>
    Friend WithEvents SectionSixOption10 As CheckBox
    Friend WithEvents SectionSixOption11 As CheckBox
    Friend WithEvents SectionSixOption12 As CheckBox
    Friend WithEvents SectionSixOption13 As CheckBox
    Friend WithEvents SectionSixOption14 As CheckBox
    Friend WithEvents SectionSixOption15 As CheckBox
    Friend WithEvents SectionSixOption16 As CheckBox
    Friend WithEvents SectionSixOption17 As CheckBox
    Friend WithEvents SectionSixOption18 As CheckBox
    Friend WithEvents SectionSixOption19 As CheckBox
    Friend WithEvents SectionSixOption20 As CheckBox
    Friend WithEvents SectionSixOption21 As CheckBox
    Friend WithEvents SectionSixOption22 As CheckBox
    Friend WithEvents SectionSixOption23 As CheckBox
    Friend WithEvents SectionSixOption24 As CheckBox
    Friend WithEvents SectionSixOption25 As CheckBox
    Friend WithEvents SectionSixOption26 As CheckBox
    Friend WithEvents SectionSixOption27 As CheckBox
    Friend WithEvents SectionSixOption28 As CheckBox
    Friend WithEvents SectionSixOption29 As CheckBox
    Friend WithEvents SectionSixOption30 As CheckBox
    Friend WithEvents SectionSixOption31 As CheckBox
    Friend WithEvents SectionSixOption32 As CheckBox
    Friend WithEvents SectionSixOption33 As CheckBox
    Friend WithEvents SectionSixOption34 As CheckBox
    Friend WithEvents SectionSixOption35 As CheckBox
    Friend WithEvents SectionSixOption36 As CheckBox
    Friend WithEvents SectionSixOption37 As CheckBox
    Friend WithEvents SectionSixOption38 As CheckBox
    Friend WithEvents SectionSixOption39 As CheckBox
    Friend WithEvents SectionSixOption40 As CheckBox
    Friend WithEvents SectionSixOption41 As CheckBox
    ''' <summary>
    ''' SectionSixOption42 is box 42, row 6, column 7.
    ''' </summary>
    Friend WithEvents SectionSixOption42 As CheckBox

    ''' <summary>
    ''' SectionSevenGrid is month 07's Grid, in the spelled-word form.
    ''' </summary>
    Friend WithEvents SectionSevenGrid As Grid
    ''' <summary>
    ''' wrap07 is month 07's WrapPanel.
    ''' </summary>
    Friend WithEvents wrap07 As WrapPanel
    ''' <summary>
    ''' Month 07 boxes 1 to 18 are SectionSevenOption1 to SectionSevenOption18, with unpadded
    ''' numbers.
    ''' </summary>
    Friend WithEvents SectionSevenOption1 As CheckBox
    ''' <summary>
    ''' SectionSevenOption2 is box 2, with no month digits in the name. The month is known only from
    ''' the word Seven.
    ''' </summary>
    Friend WithEvents SectionSevenOption2 As CheckBox
    Friend WithEvents SectionSevenOption3 As CheckBox
    Friend WithEvents SectionSevenOption4 As CheckBox
    Friend WithEvents SectionSevenOption5 As CheckBox
    Friend WithEvents SectionSevenOption6 As CheckBox
    Friend WithEvents SectionSevenOption7 As CheckBox
    Friend WithEvents SectionSevenOption8 As CheckBox
    Friend WithEvents SectionSevenOption9 As CheckBox
    Friend WithEvents SectionSevenOption10 As CheckBox
    Friend WithEvents SectionSevenOption11 As CheckBox
    Friend WithEvents SectionSevenOption12 As CheckBox
    Friend WithEvents SectionSevenOption13 As CheckBox
    Friend WithEvents SectionSevenOption14 As CheckBox
    Friend WithEvents SectionSevenOption15 As CheckBox
    Friend WithEvents SectionSevenOption16 As CheckBox
    Friend WithEvents SectionSevenOption17 As CheckBox
    ''' <summary>
    ''' SectionSevenOption18 is box 18, row 3, column 4. Box 19 switches to chkMa0719.
    ''' </summary>
    Friend WithEvents SectionSevenOption18 As CheckBox
    ''' <summary>
    ''' Month 07 boxes 19 to 42 switch to chkMa07 plus the box number. Box 19 is chkMa0719 and box
    ''' 42 is chkMa0742.
    ''' </summary>
    Friend WithEvents chkMa0719 As CheckBox
    ''' <summary>
    ''' chkMa0720 is box 20, row 3, column 6.
    ''' </summary>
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
    ''' <summary>
    ''' chkMa0742 is box 42, row 6, column 7.
    ''' </summary>
    Friend WithEvents chkMa0742 As CheckBox

    ''' <summary>
    ''' grd08 returns to the grd-plus-month form used by months 01 and 02.
    ''' </summary>
    Friend WithEvents grd08 As Grid
    ''' <summary>
    ''' wrap08 is month 08's WrapPanel.
    ''' </summary>
    Friend WithEvents wrap08 As WrapPanel
    ''' <summary>
    ''' Month 08 uses chkMa08 plus the unpadded box number for all 42 boxes, chkMa081 to chkMa0842.
    ''' </summary>
    Friend WithEvents chkMa081 As CheckBox
    ''' <summary>
    ''' chkMa082 is box 2, row 1, column 2.
    ''' </summary>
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
    ''' <summary>
    ''' chkMa0842 is box 42, row 6, column 7.
    ''' </summary>
    Friend WithEvents chkMa0842 As CheckBox

    ''' <summary>
    ''' grd09 is month 09's Grid, in the grd-plus-month form.
    ''' </summary>
    Friend WithEvents grd09 As Grid
    ''' <summary>
    ''' wrap09 is month 09's WrapPanel.
    ''' </summary>
    Friend WithEvents wrap09 As WrapPanel
    ''' <summary>
    ''' Month 09 uses chkMa09 plus the unpadded box number for all 42 boxes, chkMa091 to chkMa0942.
    ''' </summary>
    Friend WithEvents chkMa091 As CheckBox
    ''' <summary>
    ''' chkMa092 is box 2, row 1, column 2.
    ''' </summary>
    Friend WithEvents chkMa092 As CheckBox
    ''' <summary>
    ''' chkMa093 is box 3, row 1, column 3.
    ''' </summary>
    Friend WithEvents chkMa093 As CheckBox

    ''' <summary>
    ''' Month 10 boxes 33 to 42 are ReportOption1033 to ReportOption1042. The suffix is still month
    ''' 10 followed by the box number.
    ''' </summary>
    Friend WithEvents ReportOption1033 As CheckBox
    ''' <summary>
    ''' ReportOption1034 is box 34, row 5, column 6. The trailing 34 is the box and the 10 before it
    ''' is the month.
    ''' </summary>
    Friend WithEvents ReportOption1034 As CheckBox
    Friend WithEvents ReportOption1035 As CheckBox
    Friend WithEvents ReportOption1036 As CheckBox
    Friend WithEvents ReportOption1037 As CheckBox
    Friend WithEvents ReportOption1038 As CheckBox
    Friend WithEvents ReportOption1039 As CheckBox
    Friend WithEvents ReportOption1040 As CheckBox
    Friend WithEvents ReportOption1041 As CheckBox
    ''' <summary>
    ''' ReportOption1042 is box 42, row 6, column 7.
    ''' </summary>
    Friend WithEvents ReportOption1042 As CheckBox

    ''' <summary>
    ''' SectionElevenGrid is month 11's Grid, in the spelled-word form.
    ''' </summary>
    Friend WithEvents SectionElevenGrid As Grid
    ''' <summary>
    ''' wrap11 is month 11's WrapPanel.
    ''' </summary>
    Friend WithEvents wrap11 As WrapPanel
    ''' <summary>
    ''' Month 11 uses SectionElevenOption, then "11", then the unpadded box number, for all 42
    ''' boxes. SectionElevenOption1125 is box 25 and SectionElevenOption111 is box 1.
    ''' </summary>
    Friend WithEvents SectionElevenOption111 As CheckBox
    ''' <summary>
    ''' To read a box number, drop the SectionElevenOption prefix and the fixed 11 that follows it.
    ''' SectionElevenOption112 is box 2.
    ''' </summary>
    Friend WithEvents SectionElevenOption112 As CheckBox
    Friend WithEvents SectionElevenOption113 As CheckBox
    Friend WithEvents SectionElevenOption114 As CheckBox
    Friend WithEvents SectionElevenOption115 As CheckBox
    Friend WithEvents SectionElevenOption116 As CheckBox
    Friend WithEvents SectionElevenOption117 As CheckBox
    Friend WithEvents SectionElevenOption118 As CheckBox
    Friend WithEvents SectionElevenOption119 As CheckBox
    Friend WithEvents SectionElevenOption1110 As CheckBox
    ''' <summary>
    ''' SectionElevenOption1111 is box 11: after the fixed 11, the remaining 11 is the box, row 2,
    ''' column 4.
    ''' </summary>
    Friend WithEvents SectionElevenOption1111 As CheckBox
    Friend WithEvents SectionElevenOption1112 As CheckBox
    Friend WithEvents SectionElevenOption1113 As CheckBox
    Friend WithEvents SectionElevenOption1114 As CheckBox
    Friend WithEvents SectionElevenOption1115 As CheckBox
    Friend WithEvents SectionElevenOption1116 As CheckBox
    Friend WithEvents SectionElevenOption1117 As CheckBox
    Friend WithEvents SectionElevenOption1118 As CheckBox
    Friend WithEvents SectionElevenOption1119 As CheckBox
    Friend WithEvents SectionElevenOption1120 As CheckBox
    Friend WithEvents SectionElevenOption1121 As CheckBox
    Friend WithEvents SectionElevenOption1122 As CheckBox
    Friend WithEvents SectionElevenOption1123 As CheckBox
    Friend WithEvents SectionElevenOption1124 As CheckBox
    Friend WithEvents SectionElevenOption1125 As CheckBox
    Friend WithEvents SectionElevenOption1126 As CheckBox
    Friend WithEvents SectionElevenOption1127 As CheckBox
    Friend WithEvents SectionElevenOption1128 As CheckBox
    Friend WithEvents SectionElevenOption1129 As CheckBox
    Friend WithEvents SectionElevenOption1130 As CheckBox
    Friend WithEvents SectionElevenOption1131 As CheckBox
    Friend WithEvents SectionElevenOption1132 As CheckBox
    Friend WithEvents SectionElevenOption1133 As CheckBox
    Friend WithEvents SectionElevenOption1134 As CheckBox
    Friend WithEvents SectionElevenOption1135 As CheckBox
    Friend WithEvents SectionElevenOption1136 As CheckBox
    Friend WithEvents SectionElevenOption1137 As CheckBox
    Friend WithEvents SectionElevenOption1138 As CheckBox
    Friend WithEvents SectionElevenOption1139 As CheckBox
    Friend WithEvents SectionElevenOption1140 As CheckBox
    Friend WithEvents SectionElevenOption1141 As CheckBox
    ''' <summary>
    ''' SectionElevenOption1142 is box 42, row 6, column 7.
    ''' </summary>
    Friend WithEvents SectionElevenOption1142 As CheckBox

    ''' <summary>
    ''' SectionTwelveGrid is month 12's Grid, in the spelled-word form.
    ''' </summary>
    Friend WithEvents SectionTwelveGrid As Grid
    ''' <summary>
    ''' wrap12 is month 12's WrapPanel.
    ''' </summary>
    Friend WithEvents wrap12 As WrapPanel
    ''' <summary>
    ''' Month 12 boxes 1 to 17 are SectionTwelveOption121 to SectionTwelveOption1217, built as "12"
    ''' plus the box number.
    ''' </summary>
    Friend WithEvents SectionTwelveOption121 As CheckBox
    ''' <summary>
    ''' SectionTwelveOption122 is box 2: after the fixed 12, the rest is the box.
    ''' </summary>
    Friend WithEvents SectionTwelveOption122 As CheckBox
    Friend WithEvents SectionTwelveOption123 As CheckBox
    Friend WithEvents SectionTwelveOption124 As CheckBox
    Friend WithEvents SectionTwelveOption125 As CheckBox
    Friend WithEvents SectionTwelveOption126 As CheckBox
    Friend WithEvents SectionTwelveOption127 As CheckBox
    Friend WithEvents SectionTwelveOption128 As CheckBox
    Friend WithEvents SectionTwelveOption129 As CheckBox
    Friend WithEvents SectionTwelveOption1210 As CheckBox
    Friend WithEvents SectionTwelveOption1211 As CheckBox
    Friend WithEvents SectionTwelveOption1212 As CheckBox
    Friend WithEvents SectionTwelveOption1213 As CheckBox
    Friend WithEvents SectionTwelveOption1214 As CheckBox
    Friend WithEvents SectionTwelveOption1215 As CheckBox
    Friend WithEvents SectionTwelveOption1216 As CheckBox
    ''' <summary>
    ''' SectionTwelveOption1217 is box 17, row 3, column 3. Box 18 switches to chkMa1218.
    ''' </summary>
    Friend WithEvents SectionTwelveOption1217 As CheckBox
    ''' <summary>
    ''' Month 12 boxes 18 to 42 are chkMa1218 to chkMa1242.
    ''' </summary>
    Friend WithEvents chkMa1218 As CheckBox
    ''' <summary>
    ''' chkMa1219 is box 19, row 3, column 5.
    ''' </summary>
    Friend WithEvents chkMa1219 As CheckBox
    Friend WithEvents chkMa1220 As CheckBox
    Friend WithEvents chkMa1221 As CheckBox
    Friend WithEvents chkMa1222 As CheckBox
    Friend WithEvents chkMa1223 As CheckBox
    Friend WithEvents chkMa1224 As CheckBox
    Friend WithEvents chkMa1225 As CheckBox
    Friend WithEvents chkMa1226 As CheckBox
    Friend WithEvents chkMa1227 As CheckBox
    Friend WithEvents chkMa1228 As CheckBox
    Friend WithEvents chkMa1229 As CheckBox
    Friend WithEvents chkMa1230 As CheckBox
    Friend WithEvents chkMa1231 As CheckBox
    Friend WithEvents chkMa1232 As CheckBox
    Friend WithEvents chkMa1233 As CheckBox
    Friend WithEvents chkMa1234 As CheckBox
    Friend WithEvents chkMa1235 As CheckBox
    Friend WithEvents chkMa1236 As CheckBox
    Friend WithEvents chkMa1237 As CheckBox
    Friend WithEvents chkMa1238 As CheckBox
    Friend WithEvents chkMa1239 As CheckBox
    Friend WithEvents chkMa1240 As CheckBox
    Friend WithEvents chkMa1241 As CheckBox
    ''' <summary>
    ''' chkMa1242 is box 42, row 6, column 7, the last box of the year.
    ''' </summary>
    Friend WithEvents chkMa1242 As CheckBox

    ''' <summary>
    ''' lblVerlofverantwoordelijke_Copy is a separate TextBlock instance. Setting its Text does not
    ''' change lblVerlofverantwoordelijke.
    ''' </summary>
    Friend WithEvents lblVerlofverantwoordelijke_Copy As TextBlock
    ''' <summary>
    ''' lblVerlofverantwoordelijke_Copy1 is another independent TextBlock, unaffected by the other
    ''' two.
    ''' </summary>
    Friend WithEvents lblVerlofverantwoordelijke_Copy1 As TextBlock
    ''' <summary>
    ''' A GridViewColumn is not a visual element and has no children. It describes one column of a
    ''' GridView shown by a ListView: its Header, Width, and per-row content through
    ''' DisplayMemberBinding or CellTemplate.
    ''' </summary>
    Friend WithEvents colSaldo As GridViewColumn
    ''' <summary>
    ''' celBoekenJaar1 is also a GridViewColumn, so each row's cell content comes from the column's
    ''' binding or template, not from the field itself.
    ''' </summary>
    Friend WithEvents celBoekenJaar1 As GridViewColumn
    ''' <summary>
    ''' txtFunctie is display-only, so any text it shows must be assigned.
    ''' </summary>
    Friend WithEvents txtFunctie As TextBlock
    ''' <summary>
    ''' The even-week contract hours use seven editable TextBoxes, one per two-letter day prefix,
    ''' each with the suffix Even.
    ''' </summary>
    Friend WithEvents txtMaEven As TextBox
    ''' <summary>
    ''' TextBox.Text is a String. Any hour arithmetic must parse it, and an empty or non-numeric
    ''' entry must be handled before it can count toward a total.
    ''' </summary>
    Friend WithEvents txtZoEven As TextBox
    ''' <summary>
    ''' The declaration order Ma, Zo, Za, Vr, Do, Wo, Di has no effect on screen position or tab
    ''' order. Field order in the class does not arrange controls.
    ''' </summary>
    Friend WithEvents txtZaEven As TextBox
    Friend WithEvents txtVrEven As TextBox
    Friend WithEvents txtDoEven As TextBox
    Friend WithEvents txtWoEven As TextBox
    Friend WithEvents txtDiEven As TextBox
    ''' <summary>
    ''' txtInfoTekst_Copy26 is a display-only TextBlock, independent of any other text control.
    ''' </summary>
    Friend WithEvents txtInfoTekst_Copy26 As TextBlock
    ''' <summary>
    ''' The even-week total is a TextBlock, so the user cannot type into it. It only shows what code
    ''' assigns.
    ''' </summary>
    Friend WithEvents txtTotaalWerkweekEven As TextBlock
    ''' <summary>
    ''' The odd-week set mirrors the even-week set. Each box has the same two-letter prefix with
    ''' Oneven in place of Even, so txtMaEven pairs with txtMaOneven.
    ''' </summary>
    Friend WithEvents txtMaOneven As TextBox
    ''' <summary>
    ''' txtMaOneven is the odd-week counterpart of txtMaEven. Editing one leaves the other
    ''' unchanged, since they are separate TextBox instances.
    ''' </summary>
    Friend WithEvents txtZoOneven As TextBox
    Friend WithEvents txtZaOneven As TextBox
    Friend WithEvents txtVrOneven As TextBox
    Friend WithEvents txtDoOneven As TextBox
    Friend WithEvents txtWoOneven As TextBox
    ''' <summary>
    ''' txtDiOneven completes the odd-week set of seven. Like the even set, these are declared in
    ''' the order Ma, Zo, Za, Vr, Do, Wo, Di.
    ''' </summary>
    Friend WithEvents txtDiOneven As TextBox
    ''' <summary>
    ''' The odd-week total is also a read-only TextBlock, separate from the even-week total.
    ''' </summary>
    Friend WithEvents txtTotaalWerkweekOneven As TextBlock
    ''' <summary>
    ''' txtFunctie_Copy is a separate TextBlock, not linked to txtFunctie.
    ''' </summary>
    Friend WithEvents txtFunctie_Copy As TextBlock
    ''' <summary>
    ''' txtFunctie_Copy1 is another independent TextBlock, with its own Text.
    ''' </summary>
    Friend WithEvents txtFunctie_Copy1 As TextBlock

#End Region 'Controls

#End Region 'Variabelen

End Class
