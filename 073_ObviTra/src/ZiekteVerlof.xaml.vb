Partial Public Class SickLeavePlanningWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' This Boolean reads False until assigned.
    ''' </summary>
    Private bBeheerder As Boolean
    ''' <summary>
    ''' A Public reference to a PersonnelCardWindow. While this window stays reachable, so does
    ''' that window object, as long as the field holds it.
    ''' </summary>
    Public parentFormPersoneelsKaart As ObviTra.PersonnelCardWindow

    ''' <summary>
    ''' This field is typed as this same window class. Because it is WithEvents, a Handles
    ''' clause on it only takes effect once the field holds an instance. Assigning a different
    ''' instance later moves those handlers to the new one.
    ''' </summary>
    Friend WithEvents frmZiekteverlofPlannen As ObviTra.SickLeavePlanningWindow
    ''' <summary>
    ''' LayoutRoot is a Grid, so each element placed in it takes its cell from the Grid.Row and
    ''' Grid.Column attached properties, which Grid.GetRow and Grid.GetColumn read back. Walking
    ''' LayoutRoot.Children reaches only its direct children. An element inside a nested panel needs
    ''' a recursive walk or a lookup by name. Like every field here, it is Nothing until something
    ''' assigns it.
    ''' </summary>
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid


    ''' <summary>
    ''' The box names change pattern partway through this section (Section3Check28, then
    ''' Group03Option29), and other sections do the same. No single formatted name reaches every
    ''' box, so code that finds a box by name must use each name exactly as declared here.
    ''' </summary>
    Friend WithEvents Group03Option29 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' The boxes are separate fields, not an array, so a loop over them has to list each field or
    ''' build each name. In this run the numbers go from 29 to 42 with no gaps, which makes 14
    ''' boxes. A name built as "Group03Option" &amp; i matches a declared field only for i from 29
    ''' through 42.
    ''' </summary>
    Friend WithEvents Group03Option30 As System.Windows.Controls.CheckBox
    Friend WithEvents Group03Option31 As System.Windows.Controls.CheckBox
    Friend WithEvents Group03Option32 As System.Windows.Controls.CheckBox
    Friend WithEvents Group03Option33 As System.Windows.Controls.CheckBox
    Friend WithEvents Group03Option34 As System.Windows.Controls.CheckBox
    Friend WithEvents Group03Option35 As System.Windows.Controls.CheckBox
    Friend WithEvents Group03Option36 As System.Windows.Controls.CheckBox
    Friend WithEvents Group03Option37 As System.Windows.Controls.CheckBox
    Friend WithEvents Group03Option38 As System.Windows.Controls.CheckBox
    Friend WithEvents Group03Option39 As System.Windows.Controls.CheckBox
    Friend WithEvents Group03Option40 As System.Windows.Controls.CheckBox
    Friend WithEvents Group03Option41 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' CheckBox.IsChecked is a Nullable(Of Boolean) and is Nothing while a three-state box is in
    ''' its middle state. In Visual Basic, If box.IsChecked = True treats Nothing as not true. If
    ''' box.IsChecked.Value throws InvalidOperationException when there is no value, so reads should
    ''' use the first form or test HasValue first.
    ''' </summary>
    Friend WithEvents Group03Option42 As System.Windows.Controls.CheckBox

    ''' <summary>
    ''' Nothing in these declarations ties a box to a grid. Grid.Children.OfType(Of CheckBox)()
    ''' returns only direct children, in the order they were added, and that order need not match
    ''' the number in a box name.
    ''' </summary>
    Friend WithEvents Group04Grid As System.Windows.Controls.Grid
    ''' <summary>
    ''' Group04 has 42 boxes, Group04Option1 through Group04Option42, under one pattern with no
    ''' gaps. Here "Group04Option" &amp; i, for i from 1 to 42, gives every declared name.
    ''' </summary>
    Friend WithEvents Group04Option1 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option2 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option3 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option4 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option5 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option6 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option7 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option8 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option9 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option10 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option11 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option12 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option13 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option14 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option15 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option16 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option17 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option18 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option19 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option20 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option21 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option22 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option23 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option24 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option25 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option26 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option27 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option28 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option29 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option30 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option31 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option32 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option33 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option34 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option35 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option36 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option37 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option38 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option39 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option40 As System.Windows.Controls.CheckBox
    Friend WithEvents Group04Option41 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Visual Basic compiles a WithEvents field as a property, and its setter moves this class's
    ''' Handles handlers from the old box to the new one. A box that is swapped out of the field, or
    ''' whose field is set to Nothing, stays on screen but no longer reaches those handlers.
    ''' </summary>
    Friend WithEvents Group04Option42 As System.Windows.Controls.CheckBox

    Friend WithEvents Group05Grid As System.Windows.Controls.Grid
    ''' <summary>
    ''' Group05 also has 42 boxes, but under two patterns. For i = 14, "Group05Option" &amp; i gives
    ''' Group05Option14, which is not declared. The fourteenth box is Group05Item14Check, so a name
    ''' builder for this group must switch form after 13.
    ''' </summary>
    Friend WithEvents Group05Option1 As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Option2 As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Option3 As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Option4 As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Option5 As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Option6 As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Option7 As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Option8 As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Option9 As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Option10 As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Option11 As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Option12 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' FrameworkElement.FindName returns Nothing, not an error, when no element in the window's
    ''' name scope has the given name. A name built with the wrong pattern therefore fails quietly
    ''' at run time rather than at compile time. A TryCast to CheckBox followed by a Nothing check
    ''' catches both a missing name and a different element type.
    ''' </summary>
    Friend WithEvents Group05Option13 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Another change of name pattern: Group05Option13 is followed by Group05Item14Check.
    ''' </summary>
    Friend WithEvents Group05Item14Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item15Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item16Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item17Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item18Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item19Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item20Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item21Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item22Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item23Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item24Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item25Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item26Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item27Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item28Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item29Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item30Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item31Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item32Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item33Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item34Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item35Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item36Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item37Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item38Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item39Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item40Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group05Item41Check As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Group05 ends here: 13 Option boxes plus 29 Item boxes, 14 through 42, make 42.
    ''' </summary>
    Friend WithEvents Group05Item42Check As System.Windows.Controls.CheckBox

    Friend WithEvents Group06Grid As System.Windows.Controls.Grid
    ''' <summary>
    ''' Group06 uses the Item…Check form from its first box. "Group06Item" &amp; i &amp; "Check"
    ''' gives Group06Item7Check for i = 7, and every i from 1 to 42 matches a declared field. The
    ''' numbers are not zero-padded, so an ordinal sort of the names puts Group06Item10Check before
    ''' Group06Item2Check.
    ''' </summary>
    Friend WithEvents Group06Item1Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item2Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item3Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item4Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item5Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item6Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item7Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item8Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item9Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item10Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item11Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item12Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item13Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item14Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item15Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item16Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item17Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item18Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item19Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item20Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item21Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item22Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item23Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item24Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item25Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item26Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item27Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item28Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item29Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item30Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item31Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item32Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item33Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item34Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item35Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item36Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item37Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item38Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item39Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item40Check As System.Windows.Controls.CheckBox
    Friend WithEvents Group06Item41Check As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' A single handler can list many of these fields in its Handles clause. Inside it, sender is
    ''' the box that raised the event, so one method can serve a whole group once it casts sender to
    ''' CheckBox.
    ''' </summary>
    Friend WithEvents Group06Item42Check As System.Windows.Controls.CheckBox

    ''' <summary>
    ''' The pattern changes here too: Group10Check1012 is followed by FirstGroupCheck1013.
    ''' </summary>
    Friend WithEvents FirstGroupCheck1013 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' FirstGroupCheck numbers run from 1013 to 1042, which is 30 boxes. Reading each name as
    ''' "FirstGroupCheck10" plus an index, i from 13 to 42 gives these names; for i = 13 that is
    ''' FirstGroupCheck1013. An index below 13 builds a name that has no field here.
    ''' </summary>
    Friend WithEvents FirstGroupCheck1014 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1015 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1016 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1017 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1018 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1019 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1020 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1021 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1022 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1023 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1024 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1025 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1026 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1027 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1028 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1029 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1030 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1031 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1032 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1033 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1034 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1035 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1036 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1037 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1038 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1039 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1040 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1041 As System.Windows.Controls.CheckBox
    Friend WithEvents FirstGroupCheck1042 As System.Windows.Controls.CheckBox

    ''' <summary>
    ''' SecondGroupCheck names add an unpadded index to "SecondGroupCheck11", for i from 1 to 41.
    ''' Stripping that whole prefix recovers the index: SecondGroupCheck111 leaves 1, and
    ''' SecondGroupCheck1111 leaves 11.
    ''' </summary>
    Friend WithEvents SecondGroupCheck111 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck112 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck113 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck114 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck115 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck116 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck117 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck118 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck119 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' In an ordinal sort of the names, SecondGroupCheck1110 through SecondGroupCheck1119 fall
    ''' between SecondGroupCheck111 and SecondGroupCheck112. When order matters, sort by the parsed
    ''' index, not by the name.
    ''' </summary>
    Friend WithEvents SecondGroupCheck1110 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1111 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1112 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1113 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1114 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1115 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1116 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1117 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1118 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1119 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1120 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1121 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1122 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1123 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1124 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1125 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1126 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1127 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1128 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1129 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1130 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1131 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1132 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1133 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1134 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1135 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1136 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1137 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1138 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1139 As System.Windows.Controls.CheckBox
    Friend WithEvents SecondGroupCheck1140 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' SecondGroupCheck1141 is the last box, so this group has 41 boxes, one fewer than Group04,
    ''' Group05 and Group06. With an upper bound of 42, a loop would build SecondGroupCheck1142,
    ''' which is not declared.
    ''' </summary>
    Friend WithEvents SecondGroupCheck1141 As System.Windows.Controls.CheckBox


    ''' <summary>
    ''' TextBlock.Text takes a String, so a number or date must be converted, for example with
    ''' ToString, before it is assigned. Its format then follows the culture used for that
    ''' conversion.
    ''' </summary>
    Friend WithEvents txtWeekInfo_Copy2 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' lblVerlofVan is a TextBlock, so it has Text and not the Content property of a Label. Code
    ''' that sets Content on this field will not compile.
    ''' </summary>
    Friend WithEvents lblVerlofVan As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' celAanvragenJaar1 and celAanvragenJaar2 are GridViewColumn objects, which belong to a
    ''' GridView. A GridViewColumn is not a Visual, so VisualTreeHelper never reaches it. These
    ''' fields are a direct way to change a column's Header, Width or DisplayMemberBinding; a Width
    ''' of Double.NaN sizes the column to its content.
    ''' </summary>
    Friend WithEvents celAanvragenJaar1 As System.Windows.Controls.GridViewColumn
    Friend WithEvents celAanvragenJaar2 As System.Windows.Controls.GridViewColumn
    ''' <summary>
    ''' The suffixes on txtInfoTekst_Copy40 and txtInfoTekst_Copy26 are part of the field names and
    ''' must be written exactly as declared.
    ''' </summary>
    Friend WithEvents txtInfoTekst_Copy40 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' A TextBlock does not wrap by default, so text longer than its width is cut off at the edge
    ''' unless TextWrapping or TextTrimming is set.
    ''' </summary>
    Friend WithEvents txtFunctie As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy26 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The weekly total is a TextBlock, not a TextBox. It shows a value, but the user cannot
    ''' type into it.
    ''' </summary>
    Friend WithEvents txtTotaalWerkweekEven As System.Windows.Controls.TextBlock

    ''' <summary>
    ''' This flag is False until set. In the usual WPF pattern, InitializeComponent checks it so
    ''' that the XAML is loaded into a given instance only once.
    ''' </summary>
End Class
