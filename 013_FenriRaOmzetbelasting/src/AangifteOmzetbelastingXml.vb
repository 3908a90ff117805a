Imports System.Xml
Imports System.Xml.Serialization

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
Public Class AangifteOmzetbelasting

  ''' <summary>
  ''' Root of the declaration XML, serialized as AangifteOmzetbelasting in no namespace. Each array
  ''' below becomes repeated elements of that name directly under the root, with no wrapping list
  ''' element; a Nothing array writes none. XmlSerializer writes elements in the order the
  ''' properties are declared, so keep that order. DebuggerStepThrough makes the debugger step over
  ''' all these accessors.
  ''' </summary>
  Private identificerendeGegevensField() As AangifteOmzetbelastingIdentificerendeGegevens

  ''' <summary>
  ''' Backing array for the Communicatiegegevens elements. Like the other arrays it starts as
  ''' Nothing, so a new declaration writes no such element until the caller assigns one.
  ''' </summary>
  Private communicatiegegevensField() As AangifteOmzetbelastingCommunicatiegegevens

  ''' <summary>
  ''' Backing array for DoorUBinnenland. An array of length two writes two DoorUBinnenland elements
  ''' one after the other, each with its own child elements.
  ''' </summary>
  Private doorUBinnenlandField() As AangifteOmzetbelastingDoorUBinnenland

  ''' <summary>
  ''' Backing array for AanUBinnenland. In the XML these elements follow the DoorUBinnenland
  ''' elements, because that is the order in which the properties are declared.
  ''' </summary>
  Private aanUBinnenlandField() As AangifteOmzetbelastingAanUBinnenland

  ''' <summary>
  ''' Backing array for DoorUBuitenland. Nothing in this class ties its items by index to the items
  ''' of the other arrays.
  ''' </summary>
  Private doorUBuitenlandField() As AangifteOmzetbelastingDoorUBuitenland

  ''' <summary>
  ''' Backing array for AanUBuitenland. XmlSerializer sees only the public property below and never
  ''' writes this private field directly.
  ''' </summary>
  Private aanUBuitenlandField() As AangifteOmzetbelastingAanUBuitenland

  ''' <summary>
  ''' Backing array for Berekening, the last child block written before the root element closes. The
  ''' version attribute still appears on the opening tag.
  ''' </summary>
  Private berekeningField() As AangifteOmzetbelastingBerekening

  ''' <summary>
  ''' Written as an attribute of the root element, not as a child element; Nothing leaves the
  ''' attribute out.
  ''' </summary>
  Private versionField As String

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("IdentificerendeGegevens", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property IdentificerendeGegevens() As AangifteOmzetbelastingIdentificerendeGegevens()
    Get
      ' Returns the stored array itself, not a copy, so changing its items changes this
      ' declaration.
      Return Me.identificerendeGegevensField
    End Get
    Set(value As AangifteOmzetbelastingIdentificerendeGegevens())
      ' Stores the array as given, with no copy or check; Nothing is accepted.
      Me.identificerendeGegevensField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("Communicatiegegevens", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property Communicatiegegevens() As AangifteOmzetbelastingCommunicatiegegevens()
    Get
      ' Like the other array getters, this hands back the live array, so a caller can fill its
      ' items through it without calling the setter again.
      Return Me.communicatiegegevensField
    End Get
    Set(value As AangifteOmzetbelastingCommunicatiegegevens())
      ' Assigning a new array drops the previous one from this declaration; a caller that still
      ' holds the old array sees it unchanged.
      Me.communicatiegegevensField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("DoorUBinnenland", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property DoorUBinnenland() As AangifteOmzetbelastingDoorUBinnenland()
    Get
      ' The name given in XmlElementAttribute fixes the element name, so renaming this property
      ' leaves the XML unchanged, while editing that string changes it.
      Return Me.doorUBinnenlandField
    End Get
    Set(value As AangifteOmzetbelastingDoorUBinnenland())
      ' An empty array and Nothing give the same output: no DoorUBinnenland element is written.
      Me.doorUBinnenlandField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("AanUBinnenland", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property AanUBinnenland() As AangifteOmzetbelastingAanUBinnenland()
    Get
      ' On a new instance this returns Nothing, so a caller must check for Nothing before indexing
      ' into the result.
      Return Me.aanUBinnenlandField
    End Get
    Set(value As AangifteOmzetbelastingAanUBinnenland())
      Me.aanUBinnenlandField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("DoorUBuitenland", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property DoorUBuitenland() As AangifteOmzetbelastingDoorUBuitenland()
    Get
      ' A caller that reads Length must test for Nothing first, because reading Length on a
      ' Nothing array throws NullReferenceException.
      Return Me.doorUBuitenlandField
    End Get
    Set(value As AangifteOmzetbelastingDoorUBuitenland())
      Me.doorUBuitenlandField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("AanUBuitenland", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property AanUBuitenland() As AangifteOmzetbelastingAanUBuitenland()
    Get
      ' A non-Nothing item whose properties are all Nothing is still written, as an empty
      ' AanUBuitenland element.
      Return Me.aanUBuitenlandField
    End Get
    Set(value As AangifteOmzetbelastingAanUBuitenland())
      Me.aanUBuitenlandField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute("Berekening", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property Berekening() As AangifteOmzetbelastingBerekening()
    Get
      ' Items are written in index order, so Berekening(0) is the first Berekening element in the
      ' output.
      Return Me.berekeningField
    End Get
    Set(value As AangifteOmzetbelastingBerekening())
      ' Assigning an array that holds several Berekening items writes the same number of
      ' Berekening elements; nothing here limits the count.
      Me.berekeningField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlAttributeAttribute()> _
  Public Property version() As String
    Get
      ' With no name given, XmlAttributeAttribute takes the property name, so the attribute is
      ' spelled version in lowercase and renaming the property renames the attribute.
      Return Me.versionField
    End Get
    Set(value As String)
      ' Any string is accepted; the serializer escapes characters such as quotes and ampersands in
      ' the attribute value, so they read back unchanged.
      Me.versionField = value
    End Set
  End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class AangifteOmzetbelastingIdentificerendeGegevens

  ''' <summary>
  ''' Identifying block. AnonymousType means the schema declares this type inline inside the root,
  ''' so it has no type name of its own. Every value, including year, period and creation time, is a
  ''' String written exactly as set; no format, length or range is checked here.
  ''' </summary>
  Private oBNummerField As String

  ''' <summary>
  ''' Backing field for Valutacode, written right after OBNummer because of the property order
  ''' below.
  ''' </summary>
  Private valutacodeField As String

  ''' <summary>
  ''' Backing field for Aangiftejaar. It is held as text, so any padding or leading zeros the caller
  ''' supplies appear in the XML exactly as given.
  ''' </summary>
  Private aangiftejaarField As String

  ''' <summary>
  ''' Backing field for Aangiftetijdvak. Nothing here checks it against Aangiftejaar or any other
  ''' field.
  ''' </summary>
  Private aangiftetijdvakField As String

  ''' <summary>
  ''' Backing field for MessageID. Nothing in this class generates it or checks that it is unique,
  ''' so the caller must supply it for each declaration.
  ''' </summary>
  Private messageIDField As String

  ''' <summary>
  ''' Backing field for LevCode, written as its own element between MessageID and TijdstipAanmaak.
  ''' </summary>
  Private levCodeField As String

  ''' <summary>
  ''' Backing field for TijdstipAanmaak. Because it is a String rather than a DateTime, the
  ''' serializer applies no date format and writes the caller's text verbatim.
  ''' </summary>
  Private tijdstipAanmaakField As String

  ''' <summary>
  ''' Backing field for Mediumsoort, the last element of this block.
  ''' </summary>
  Private mediumsoortField As String

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OBNummer() As String
    Get
      ' Unqualified form writes this element without a namespace prefix, like every element in
      ' this file.
      Return Me.oBNummerField
    End Get
    Set(value As String)
      ' With no name given in XmlElementAttribute, the element takes the property name, so
      ' renaming OBNummer also renames its XML element; the same holds for every property in these
      ' child classes.
      Me.oBNummerField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property Valutacode() As String
    Get
      Return Me.valutacodeField
    End Get
    Set(value As String)
      Me.valutacodeField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property Aangiftejaar() As String
    Get
      Return Me.aangiftejaarField
    End Get
    Set(value As String)
      Me.aangiftejaarField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property Aangiftetijdvak() As String
    Get
      Return Me.aangiftetijdvakField
    End Get
    Set(value As String)
      Me.aangiftetijdvakField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property MessageID() As String
    Get
      Return Me.messageIDField
    End Get
    Set(value As String)
      Me.messageIDField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property LevCode() As String
    Get
      Return Me.levCodeField
    End Get
    Set(value As String)
      Me.levCodeField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property TijdstipAanmaak() As String
    Get
      Return Me.tijdstipAanmaakField
    End Get
    Set(value As String)
      ' A caller holding a DateTime must turn it into text first, for example with ToString and an
      ' explicit format, because this property accepts only String.
      Me.tijdstipAanmaakField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property Mediumsoort() As String
    Get
      Return Me.mediumsoortField
    End Get
    Set(value As String)
      Me.mediumsoortField = value
    End Set
  End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class AangifteOmzetbelastingCommunicatiegegevens

  ''' <summary>
  ''' Contact details block. As with every String here, an empty string writes an empty element,
  ''' while Nothing leaves the element out altogether.
  ''' </summary>
  Private soortContactpersoonField As String

  ''' <summary>
  ''' Backing field for ContactpersoonID, written between SoortContactpersoon and
  ''' NaamContactpersoon.
  ''' </summary>
  Private contactpersoonIDField As String

  ''' <summary>
  ''' Backing field for NaamContactpersoon. On writing, the serializer escapes characters such as
  ''' &amp; and &lt;, so a name that contains them reads back unchanged.
  ''' </summary>
  Private naamContactpersoonField As String

  ''' <summary>
  ''' Backing field for TelefoonContactpersoon. It is kept as text, so separators, spaces and
  ''' leading zeros survive unchanged.
  ''' </summary>
  Private telefoonContactpersoonField As String

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property SoortContactpersoon() As String
    Get
      Return Me.soortContactpersoonField
    End Get
    Set(value As String)
      Me.soortContactpersoonField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property ContactpersoonID() As String
    Get
      Return Me.contactpersoonIDField
    End Get
    Set(value As String)
      Me.contactpersoonIDField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property NaamContactpersoon() As String
    Get
      Return Me.naamContactpersoonField
    End Get
    Set(value As String)
      Me.naamContactpersoonField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property TelefoonContactpersoon() As String
    Get
      Return Me.telefoonContactpersoonField
    End Get
    Set(value As String)
      ' The caller keeps the telephone and name consistent; nothing here checks one against the
      ' other.
      Me.telefoonContactpersoonField = value
    End Set
  End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class AangifteOmzetbelastingDoorUBinnenland

  ''' <summary>
  ''' Domestic turnover block. Amounts are Strings, so the serializer writes the text unchanged:
  ''' number format, rounding and sign must be settled before assignment, and no sum is formed here.
  ''' Turnover and tax come in pairs per category, except OmzetBelastMet0OfNiet, which has no tax
  ''' field.
  ''' </summary>
  Private omzetHoogField As String

  ''' <summary>
  ''' Tax for the Hoog category, written directly after OmzetHoog. For example, OmzetHoog "1000" and
  ''' OmzetbelastingHoog "50" become two sibling elements holding exactly that text.
  ''' </summary>
  Private omzetbelastingHoogField As String

  ''' <summary>
  ''' Turnover for the Laag category. It starts the second pair and follows OmzetbelastingHoog in
  ''' the output.
  ''' </summary>
  Private omzetLaagField As String

  ''' <summary>
  ''' Tax for the Laag category, written after OmzetLaag.
  ''' </summary>
  Private omzetbelastingLaagField As String

  ''' <summary>
  ''' Turnover for the Overig category, the third pair.
  ''' </summary>
  Private omzetOverigField As String

  ''' <summary>
  ''' Tax for the Overig category, written after OmzetOverig.
  ''' </summary>
  Private omzetbelastingOverigField As String

  ''' <summary>
  ''' Turnover for PriveGebruik, the fourth pair.
  ''' </summary>
  Private omzetPriveGebruikField As String

  ''' <summary>
  ''' Tax for PriveGebruik, written after OmzetPriveGebruik.
  ''' </summary>
  Private omzetbelastingPriveGebruikField As String

  ''' <summary>
  ''' Turnover with no paired tax field. It is the last element of the DoorUBinnenland block.
  ''' </summary>
  Private omzetBelastMet0OfNietField As String

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetHoog() As String
    Get
      ' A caller that adds up turnovers must parse these Strings itself, because this class offers
      ' no numeric view of them.
      Return Me.omzetHoogField
    End Get
    Set(value As String)
      Me.omzetHoogField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetbelastingHoog() As String
    Get
      Return Me.omzetbelastingHoogField
    End Get
    Set(value As String)
      ' Setting only the turnover of a pair leaves its tax element out of the output; the two are
      ' written independently.
      Me.omzetbelastingHoogField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetLaag() As String
    Get
      Return Me.omzetLaagField
    End Get
    Set(value As String)
      Me.omzetLaagField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetbelastingLaag() As String
    Get
      Return Me.omzetbelastingLaagField
    End Get
    Set(value As String)
      Me.omzetbelastingLaagField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetOverig() As String
    Get
      Return Me.omzetOverigField
    End Get
    Set(value As String)
      Me.omzetOverigField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetbelastingOverig() As String
    Get
      Return Me.omzetbelastingOverigField
    End Get
    Set(value As String)
      Me.omzetbelastingOverigField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetPriveGebruik() As String
    Get
      Return Me.omzetPriveGebruikField
    End Get
    Set(value As String)
      ' A value such as "-25" is written with its minus sign as given, because no sign or range
      ' rule applies here.
      Me.omzetPriveGebruikField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetbelastingPriveGebruik() As String
    Get
      Return Me.omzetbelastingPriveGebruikField
    End Get
    Set(value As String)
      Me.omzetbelastingPriveGebruikField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetBelastMet0OfNiet() As String
    Get
      Return Me.omzetBelastMet0OfNietField
    End Get
    Set(value As String)
      ' Assigning an empty string writes <OmzetBelastMet0OfNiet/> rather than leaving the element
      ' out.
      Me.omzetBelastMet0OfNietField = value
    End Set
  End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class AangifteOmzetbelastingAanUBinnenland

  ''' <summary>
  ''' Holds one turnover and tax pair, both plain Strings with no link enforced between them.
  ''' </summary>
  Private omzetVerlegdField As String

  ''' <summary>
  ''' Tax paired with OmzetVerlegd, written after it inside the AanUBinnenland element.
  ''' </summary>
  Private omzetbelastingVerlegdField As String

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetVerlegd() As String
    Get
      Return Me.omzetVerlegdField
    End Get
    Set(value As String)
      ' If only OmzetVerlegd is set, the block is written with that single child and
      ' OmzetbelastingVerlegd is left out.
      Me.omzetVerlegdField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetbelastingVerlegd() As String
    Get
      Return Me.omzetbelastingVerlegdField
    End Get
    Set(value As String)
      Me.omzetbelastingVerlegdField = value
    End Set
  End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class AangifteOmzetbelastingDoorUBuitenland

  ''' <summary>
  ''' Foreign turnover block with three turnover fields and no tax field.
  ''' </summary>
  Private omzetBuitenEUUitvoerField As String

  ''' <summary>
  ''' Second turnover field of the foreign block, written between OmzetBuitenEUUitvoer and
  ''' OmzetInstAfstBinnenEU.
  ''' </summary>
  Private omzetBinnenEUField As String

  ''' <summary>
  ''' Third and last turnover field of this block.
  ''' </summary>
  Private omzetInstAfstBinnenEUField As String

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetBuitenEUUitvoer() As String
    Get
      Return Me.omzetBuitenEUUitvoerField
    End Get
    Set(value As String)
      ' If an item of this type sits in the array with all three properties Nothing, it is still
      ' written as an empty DoorUBuitenland element.
      Me.omzetBuitenEUUitvoerField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetBinnenEU() As String
    Get
      Return Me.omzetBinnenEUField
    End Get
    Set(value As String)
      Me.omzetBinnenEUField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetInstAfstBinnenEU() As String
    Get
      Return Me.omzetInstAfstBinnenEUField
    End Get
    Set(value As String)
      ' The order of the three properties here sets the order of the elements in the output, so
      ' moving one of them changes the XML.
      Me.omzetInstAfstBinnenEUField = value
    End Set
  End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class AangifteOmzetbelastingAanUBuitenland

  ''' <summary>
  ''' Two turnover and tax pairs; as elsewhere, nothing here checks that a tax amount fits its
  ''' turnover.
  ''' </summary>
  Private omzetBuitenEUInvoerField As String

  ''' <summary>
  ''' Tax paired with OmzetBuitenEUInvoer, written directly after it.
  ''' </summary>
  Private omzetbelastingBuitenEUInvoerField As String

  ''' <summary>
  ''' Turnover of the second pair in this block.
  ''' </summary>
  Private omzetGoederenBinnenEUField As String

  ''' <summary>
  ''' Tax paired with OmzetGoederenBinnenEU, the last element of the AanUBuitenland block.
  ''' </summary>
  Private omzetbelastingGoederenBinnenEUField As String

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetBuitenEUInvoer() As String
    Get
      Return Me.omzetBuitenEUInvoerField
    End Get
    Set(value As String)
      ' Changing this turnover leaves OmzetbelastingBuitenEUInvoer as it was, because nothing
      ' recomputes the paired tax.
      Me.omzetBuitenEUInvoerField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetbelastingBuitenEUInvoer() As String
    Get
      Return Me.omzetbelastingBuitenEUInvoerField
    End Get
    Set(value As String)
      Me.omzetbelastingBuitenEUInvoerField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetGoederenBinnenEU() As String
    Get
      Return Me.omzetGoederenBinnenEUField
    End Get
    Set(value As String)
      Me.omzetGoederenBinnenEUField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property OmzetbelastingGoederenBinnenEU() As String
    Get
      Return Me.omzetbelastingGoederenBinnenEUField
    End Get
    Set(value As String)
      Me.omzetbelastingGoederenBinnenEUField = value
    End Set
  End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
System.SerializableAttribute(), _
System.Diagnostics.DebuggerStepThroughAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class AangifteOmzetbelastingBerekening

  ''' <summary>
  ''' Calculation block. Each total is stored as its own String; nothing here derives
  ''' TotaalTeBetalenTerugTeVragen from the other fields, so the caller must keep them consistent.
  ''' </summary>
  Private verschuldigdeOmzetbelastingField As String

  ''' <summary>
  ''' Backing field for Voorbelasting, written after VerschuldigdeOmzetbelasting.
  ''' </summary>
  Private voorbelastingField As String

  ''' <summary>
  ''' Backing field for KleineOndernemersregeling, written as its own element with the text given.
  ''' </summary>
  Private kleineOndernemersregelingField As String

  ''' <summary>
  ''' Backing field for SchattingVorigeAangifte. Nothing here reads any earlier declaration to fill
  ''' it.
  ''' </summary>
  Private schattingVorigeAangifteField As String

  ''' <summary>
  ''' Backing field for SchattingDezeAangifte, written after SchattingVorigeAangifte.
  ''' </summary>
  Private schattingDezeAangifteField As String

  ''' <summary>
  ''' Backing field for the total, the last element of the Berekening block.
  ''' </summary>
  Private totaalTeBetalenTerugTeVragenField As String

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property VerschuldigdeOmzetbelasting() As String
    Get
      Return Me.verschuldigdeOmzetbelastingField
    End Get
    Set(value As String)
      ' Setting this does not touch TotaalTeBetalenTerugTeVragen, so the caller must assign the
      ' total again after changing any amount it depends on.
      Me.verschuldigdeOmzetbelastingField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property Voorbelasting() As String
    Get
      Return Me.voorbelastingField
    End Get
    Set(value As String)
      ' For example, changing Voorbelasting from "200" to "300" writes "300" for this element,
      ' while the total element keeps whatever text it held.
      Me.voorbelastingField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property KleineOndernemersregeling() As String
    Get
      Return Me.kleineOndernemersregelingField
    End Get
    Set(value As String)
      Me.kleineOndernemersregelingField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property SchattingVorigeAangifte() As String
    Get
      Return Me.schattingVorigeAangifteField
    End Get
    Set(value As String)
      ' Nothing leaves out the SchattingVorigeAangifte element, while an empty string writes an
      ' empty one; a reader of the XML can tell these two cases apart.
      Me.schattingVorigeAangifteField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property SchattingDezeAangifte() As String
    Get
      Return Me.schattingDezeAangifteField
    End Get
    Set(value As String)
      Me.schattingDezeAangifteField = value
    End Set
  End Property

  '''<remarks/>
  <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public Property TotaalTeBetalenTerugTeVragen() As String
    Get
      Return Me.totaalTeBetalenTerugTeVragenField
    End Get
    Set(value As String)
      ' The total is stored and written as assigned. Its sign and format come from the caller,
      ' because this class never derives it.
      Me.totaalTeBetalenTerugTeVragenField = value
    End Set
  End Property
End Class
