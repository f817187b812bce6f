''' <summary>
''' Maps an XML exchange file of nodes, elements and section forces onto plain classes for
''' System.Xml.Serialization.XmlSerializer. Input is the container: its Items array holds, in
''' document order, the Info, Nodes, Elements and ResultNodeLine children and any top-level force
''' records. Each Node carries an optional Geometry and repeated SectionForces blocks, and each of
''' their eight load-case arrays holds objects pointing to one Mmax, Mmin, Vmax and Vmin record. No
''' class contains logic, since every property only reads or writes its backing field, so defaults,
''' missing elements and the parsing of text values are left to the serializer and to callers.
''' Optional numbers come in pairs with a Boolean Specified flag recording whether the element was
''' present.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class Mmax

    ''' <summary>
    ''' Backing value for M; it stays 0.0 when the M element is absent, so zero alone cannot tell a
    ''' real zero from a missing value.
    ''' </summary>
    Private mField As Double
    ''' <summary>
    ''' Presence flag for M, reached by the serializer through MSpecified; False on a new object.
    ''' </summary>
    Private mFieldSpecified As Boolean
    Private nField As Double
    Private nFieldSpecified As Boolean
    Private vField As Double
    Private vFieldSpecified As Boolean
    Private vpField As Double
    Private vpFieldSpecified As Boolean

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor to create each instance while
    ''' reading; nothing is initialised here, so every Double starts at 0.0 and every flag at False.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Maps the child element M without a namespace prefix; on writing, the serializer emits it
    ''' only when MSpecified is True, so setting M alone produces no M element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property M() As Double
        Get
            Return Me.mField
        End Get
        Set(value As Double)
            Me.mField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML, while its name, the property name plus
    ''' Specified, makes the serializer treat it as the presence switch for M and set it True
    ''' whenever M is read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property MSpecified() As Boolean
        Get
            Return Me.mFieldSpecified
        End Get
        Set(value As Boolean)
            Me.mFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Example: reading a record that holds only M with value -3.2 leaves M at -3.2 with MSpecified
    ''' True, and N at 0.0 with NSpecified False; writing that object back emits only M.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property N() As Double
        Get
            Return Me.nField
        End Get
        Set(value As Double)
            Me.nField = value
        End Set
    End Property

    ''' <summary>
    ''' Code that sets N must also set this to True, or the value is dropped on output without any
    ''' error.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property NSpecified() As Boolean
        Get
            Return Me.nFieldSpecified
        End Get
        Set(value As Boolean)
            Me.nFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' V follows the same rule as M and N: its value means something only when VSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property V() As Double
        Get
            Return Me.vField
        End Get
        Set(value As Double)
            Me.vField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VSpecified() As Boolean
        Get
            Return Me.vFieldSpecified
        End Get
        Set(value As Boolean)
            Me.vFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' XML names are case-sensitive, so only an element spelled Vp fills this property; VP or vp is
    ''' not matched and leaves Vp at 0.0 with VpSpecified False.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Vp() As Double
        Get
            Return Me.vpField
        End Get
        Set(value As Double)
            Me.vpField = value
        End Set
    End Property

    ''' <summary>
    ''' The four presence flags are independent, so any mix of M, N, V and Vp may be present in one
    ''' record.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VpSpecified() As Boolean
        Get
            Return Me.vpFieldSpecified
        End Get
        Set(value As Boolean)
            Me.vpFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Same four optional values and flags as Mmax but a separate type, so an entry in Input.Items can
''' be told apart from an Mmax entry by its runtime type.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class Mmin

    ''' <summary>
    ''' The fields mirror Mmax exactly: each Double pairs with a Boolean that stays False until the
    ''' matching element is read or the flag is set.
    ''' </summary>
    Private mField As Double
    Private mFieldSpecified As Boolean
    Private nField As Double
    Private nFieldSpecified As Boolean
    Private vField As Double
    Private vFieldSpecified As Boolean
    Private vpField As Double
    Private vpFieldSpecified As Boolean

    ''' <summary>
    ''' Parameterless constructor for the serializer; all values stay 0.0 and all flags False.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Only the inner element name M is fixed here; the name of the enclosing element comes from
    ''' whichever property or Items entry holds this object.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property M() As Double
        Get
            Return Me.mField
        End Get
        Set(value As Double)
            Me.mField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property MSpecified() As Boolean
        Get
            Return Me.mFieldSpecified
        End Get
        Set(value As Boolean)
            Me.mFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property N() As Double
        Get
            Return Me.nField
        End Get
        Set(value As Double)
            Me.nField = value
        End Set
    End Property

    ''' <summary>
    ''' Presence flag for N; as in Mmax, an unset flag means N was not read as present and will not
    ''' be written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property NSpecified() As Boolean
        Get
            Return Me.nFieldSpecified
        End Get
        Set(value As Boolean)
            Me.nFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property V() As Double
        Get
            Return Me.vField
        End Get
        Set(value As Double)
            Me.vField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VSpecified() As Boolean
        Get
            Return Me.vFieldSpecified
        End Get
        Set(value As Boolean)
            Me.vFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Vp is unqualified like the other three values, and output includes it only when VpSpecified
    ''' is True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Vp() As Double
        Get
            Return Me.vpField
        End Get
        Set(value As Double)
            Me.vpField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VpSpecified() As Boolean
        Get
            Return Me.vpFieldSpecified
        End Get
        Set(value As Boolean)
            Me.vpFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' A third record with the same four-value layout; because the four record classes share no base
''' type, code that treats Mmax, Mmin, Vmax and Vmin alike has to handle each type on its own.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class Vmax

    ''' <summary>
    ''' When all four flags are False, this record serializes as an empty element.
    ''' </summary>
    Private mField As Double
    Private mFieldSpecified As Boolean
    Private nField As Double
    Private nFieldSpecified As Boolean
    Private vField As Double
    Private vFieldSpecified As Boolean
    Private vpField As Double
    Private vpFieldSpecified As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' M is a Double, so its text must parse as an XML double or reading the document fails.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property M() As Double
        Get
            Return Me.mField
        End Get
        Set(value As Double)
            Me.mField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property MSpecified() As Boolean
        Get
            Return Me.mFieldSpecified
        End Get
        Set(value As Boolean)
            Me.mFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property N() As Double
        Get
            Return Me.nField
        End Get
        Set(value As Double)
            Me.nField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property NSpecified() As Boolean
        Get
            Return Me.nFieldSpecified
        End Get
        Set(value As Boolean)
            Me.nFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' V is parsed the same way, so an empty V element is not a valid Double value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property V() As Double
        Get
            Return Me.vField
        End Get
        Set(value As Double)
            Me.vField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VSpecified() As Boolean
        Get
            Return Me.vFieldSpecified
        End Get
        Set(value As Boolean)
            Me.vFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Vp() As Double
        Get
            Return Me.vpField
        End Get
        Set(value As Double)
            Me.vpField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VpSpecified() As Boolean
        Get
            Return Me.vpFieldSpecified
        End Get
        Set(value As Boolean)
            Me.vpFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' The fourth record of the same shape; it is paired with Vmax in every load-case class and is
''' listed as its own choice in Input.Items.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class Vmin

    Private mField As Double
    Private mFieldSpecified As Boolean
    Private nField As Double
    Private nFieldSpecified As Boolean
    Private vField As Double
    Private vFieldSpecified As Boolean
    Private vpField As Double
    Private vpFieldSpecified As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property M() As Double
        Get
            Return Me.mField
        End Get
        Set(value As Double)
            Me.mField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property MSpecified() As Boolean
        Get
            Return Me.mFieldSpecified
        End Get
        Set(value As Boolean)
            Me.mFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property N() As Double
        Get
            Return Me.nField
        End Get
        Set(value As Double)
            Me.nField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property NSpecified() As Boolean
        Get
            Return Me.nFieldSpecified
        End Get
        Set(value As Boolean)
            Me.nFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property V() As Double
        Get
            Return Me.vField
        End Get
        Set(value As Double)
            Me.vField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VSpecified() As Boolean
        Get
            Return Me.vFieldSpecified
        End Get
        Set(value As Boolean)
            Me.vFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Vp() As Double
        Get
            Return Me.vpField
        End Get
        Set(value As Double)
            Me.vpField = value
        End Set
    End Property

    ''' <summary>
    ''' With VpSpecified False, Vp is left out on output even when it is nonzero.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property VpSpecified() As Boolean
        Get
            Return Me.vpFieldSpecified
        End Get
        Set(value As Boolean)
            Me.vpFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One node of the model: a label, optional coordinates, a node number, an optional Geometry block
''' and any number of SectionForces blocks. It can be a document root itself and is also the item
''' type of InputNodes.Node and InputResultNodeLine.Node.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class Node

    ''' <summary>
    ''' The label is kept as a String because its element is typed as xs:integer, which has no size
    ''' limit; this class does no numeric parsing, so it imposes no Integer range.
    ''' </summary>
    Private labelField As String
    ''' <summary>
    ''' X coordinate, 0.0 when the element is missing; XcoordSpecified tells that apart from a real
    ''' zero.
    ''' </summary>
    Private xcoordField As Double
    Private xcoordFieldSpecified As Boolean
    Private ycoordField As Double
    Private ycoordFieldSpecified As Boolean
    Private zcoordField As Double
    Private zcoordFieldSpecified As Boolean
    ''' <summary>
    ''' The node number has no integer data type, unlike Label, so any text is accepted.
    ''' </summary>
    Private nodeNumberField As String
    ''' <summary>
    ''' Reference members have no Specified flag; a missing Geometry element simply leaves this
    ''' Nothing.
    ''' </summary>
    Private geometryField As NodeGeometry
    ''' <summary>
    ''' Starts as Nothing and is never allocated by this class, so code that builds a Node by hand
    ''' must assign an array before adding blocks.
    ''' </summary>
    Private sectionForcesField() As NodeSectionForces

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' DataType integer tells the serializer to treat the text as xs:integer while the property
    ''' stays a String, so callers do their own conversion.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
    Public Property Label() As String
        Get
            Return Me.labelField
        End Get
        Set(value As String)
            Me.labelField = value
        End Set
    End Property

    ''' <summary>
    ''' Optional coordinate, written only when XcoordSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Xcoord() As Double
        Get
            Return Me.xcoordField
        End Get
        Set(value As Double)
            Me.xcoordField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property XcoordSpecified() As Boolean
        Get
            Return Me.xcoordFieldSpecified
        End Get
        Set(value As Boolean)
            Me.xcoordFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Each axis has its own flag, so a node may carry X and Z but no Y; a missing Y reads as 0.0
    ''' with YcoordSpecified False.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Ycoord() As Double
        Get
            Return Me.ycoordField
        End Get
        Set(value As Double)
            Me.ycoordField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property YcoordSpecified() As Boolean
        Get
            Return Me.ycoordFieldSpecified
        End Get
        Set(value As Boolean)
            Me.ycoordFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Zcoord() As Double
        Get
            Return Me.zcoordField
        End Get
        Set(value As Double)
            Me.zcoordField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ZcoordSpecified() As Boolean
        Get
            Return Me.zcoordFieldSpecified
        End Get
        Set(value As Boolean)
            Me.zcoordFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property NodeNumber() As String
        Get
            Return Me.nodeNumberField
        End Get
        Set(value As String)
            Me.nodeNumberField = value
        End Set
    End Property

    ''' <summary>
    ''' When the Geometry element is missing this returns Nothing, so callers must check it before
    ''' reading Lcoord, h or bw.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Geometry() As NodeGeometry
        Get
            Return Me.geometryField
        End Get
        Set(value As NodeGeometry)
            Me.geometryField = value
        End Set
    End Property

    ''' <summary>
    ''' There is no XmlArray wrapper: each SectionForces element sits directly under Node and
    ''' repeats, and the serializer gathers all of them into this array in document order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("SectionForces", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property SectionForces() As NodeSectionForces()
        Get
            Return Me.sectionForcesField
        End Get
        Set(value As NodeSectionForces())
            Me.sectionForcesField = value
        End Set
    End Property
End Class

''' <summary>
''' Cross-section and position data for a node; the class has no XmlRoot attribute, and among these
''' classes it appears only as Node.Geometry.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class NodeGeometry

    ''' <summary>
    ''' Each optional Double here pairs with a Specified flag; Support, a String, is the one member
    ''' without a flag.
    ''' </summary>
    Private lcoordField As Double
    Private lcoordFieldSpecified As Boolean
    Private tcoordField As Double
    Private tcoordFieldSpecified As Boolean
    ''' <summary>
    ''' The type value is held as a Double, not as a String like Element.Type, so its text must
    ''' parse as a number when read.
    ''' </summary>
    Private typeField As Double
    Private typeFieldSpecified As Boolean
    Private hField As Double
    Private hFieldSpecified As Boolean
    Private bwField As Double
    Private bwFieldSpecified As Boolean
    ''' <summary>
    ''' Support is text; when the element is absent it is Nothing rather than an empty string.
    ''' </summary>
    Private supportField As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Lcoord is 0.0 with LcoordSpecified False when the element is missing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Lcoord() As Double
        Get
            Return Me.lcoordField
        End Get
        Set(value As Double)
            Me.lcoordField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LcoordSpecified() As Boolean
        Get
            Return Me.lcoordFieldSpecified
        End Get
        Set(value As Boolean)
            Me.lcoordFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Tcoord() As Double
        Get
            Return Me.tcoordField
        End Get
        Set(value As Double)
            Me.tcoordField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property TcoordSpecified() As Boolean
        Get
            Return Me.tcoordFieldSpecified
        End Get
        Set(value As Boolean)
            Me.tcoordFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The brackets only escape the identifier; the element name is taken as written, type in lower
    ''' case, which is a different XML name from the Type element of Element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property [type]() As Double
        Get
            Return Me.typeField
        End Get
        Set(value As Double)
            Me.typeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property typeSpecified() As Boolean
        Get
            Return Me.typeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.typeFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' h and bw are lower-case element names; elements spelled H or BW do not fill them.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property h() As Double
        Get
            Return Me.hField
        End Get
        Set(value As Double)
            Me.hField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property hSpecified() As Boolean
        Get
            Return Me.hFieldSpecified
        End Get
        Set(value As Boolean)
            Me.hFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Reading bw without checking bwSpecified treats a missing width as 0.0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property bw() As Double
        Get
            Return Me.bwField
        End Get
        Set(value As Double)
            Me.bwField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property bwSpecified() As Boolean
        Get
            Return Me.bwFieldSpecified
        End Get
        Set(value As Boolean)
            Me.bwFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Support() As String
        Get
            Return Me.supportField
        End Get
        Set(value As String)
            Me.supportField = value
        End Set
    End Property
End Class

''' <summary>
''' One SectionForces block: eight independent arrays, one per load-case element name, each filled
''' from repeated child elements of that name.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class NodeSectionForces

    ''' <summary>
    ''' Each array starts as Nothing and the class never allocates it, so a block built by hand
    ''' needs an array assigned before entries can be stored.
    ''' </summary>
    Private ultimateField() As NodeSectionForcesUltimate
    Private serviceCrackControlField() As NodeSectionForcesServiceCrackControl
    Private serviceCrackWidthField() As NodeSectionForcesServiceCrackWidth
    Private fatiguePermanentField() As NodeSectionForcesFatiguePermanent
    Private fatigueVariableField() As NodeSectionForcesFatigueVariable
    Private fatigueCyclicField() As NodeSectionForcesFatigueCyclic
    Private classAField() As NodeSectionForcesClassA
    Private classBField() As NodeSectionForcesClassB

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Repeated Ultimate elements become this array, with entries in the order they appear in the
    ''' file.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Ultimate", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Ultimate() As NodeSectionForcesUltimate()
        Get
            Return Me.ultimateField
        End Get
        Set(value As NodeSectionForcesUltimate())
            Me.ultimateField = value
        End Set
    End Property

    ''' <summary>
    ''' ServiceCrackControl and ServiceCrackWidth are separate element names with separate types,
    ''' even though both classes hold the same four records.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ServiceCrackControl", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ServiceCrackControl() As NodeSectionForcesServiceCrackControl()
        Get
            Return Me.serviceCrackControlField
        End Get
        Set(value As NodeSectionForcesServiceCrackControl())
            Me.serviceCrackControlField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("ServiceCrackWidth", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ServiceCrackWidth() As NodeSectionForcesServiceCrackWidth()
        Get
            Return Me.serviceCrackWidthField
        End Get
        Set(value As NodeSectionForcesServiceCrackWidth())
            Me.serviceCrackWidthField = value
        End Set
    End Property

    ''' <summary>
    ''' The three fatigue arrays map FatiguePermanent, FatigueVariable and FatigueCyclic; each
    ''' element name selects exactly one array, so an element never lands in two of them.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("FatiguePermanent", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property FatiguePermanent() As NodeSectionForcesFatiguePermanent()
        Get
            Return Me.fatiguePermanentField
        End Get
        Set(value As NodeSectionForcesFatiguePermanent())
            Me.fatiguePermanentField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("FatigueVariable", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property FatigueVariable() As NodeSectionForcesFatigueVariable()
        Get
            Return Me.fatigueVariableField
        End Get
        Set(value As NodeSectionForcesFatigueVariable())
            Me.fatigueVariableField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("FatigueCyclic", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property FatigueCyclic() As NodeSectionForcesFatigueCyclic()
        Get
            Return Me.fatigueCyclicField
        End Get
        Set(value As NodeSectionForcesFatigueCyclic())
            Me.fatigueCyclicField = value
        End Set
    End Property

    ''' <summary>
    ''' ClassA and ClassB entries follow the same repeated-element mapping as the other load cases.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ClassA", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ClassA() As NodeSectionForcesClassA()
        Get
            Return Me.classAField
        End Get
        Set(value As NodeSectionForcesClassA())
            Me.classAField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("ClassB", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ClassB() As NodeSectionForcesClassB()
        Get
            Return Me.classBField
        End Get
        Set(value As NodeSectionForcesClassB())
            Me.classBField = value
        End Set
    End Property
End Class

''' <summary>
''' Groups one Mmax, Mmin, Vmax and Vmin record for the Ultimate load case; any of the four may be
''' Nothing when its element is missing.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class NodeSectionForcesUltimate

    ''' <summary>
    ''' None of the four members has an XmlElement attribute, so their element names default to the
    ''' property names Mmax, Mmin, Vmax and Vmin.
    ''' </summary>
    Private mmaxField As Mmax
    Private mminField As Mmin
    Private vmaxField As Vmax
    Private vminField As Vmin

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Setting this to Nothing drops the Mmax element from the output entirely, whatever its flags
    ''' were.
    ''' </summary>
    Public Property Mmax() As Mmax
        Get
            Return Me.mmaxField
        End Get
        Set(value As Mmax)
            Me.mmaxField = value
        End Set
    End Property

    Public Property Mmin() As Mmin
        Get
            Return Me.mminField
        End Get
        Set(value As Mmin)
            Me.mminField = value
        End Set
    End Property

    ''' <summary>
    ''' After reading, each load-case object holds its own record instances, because the serializer
    ''' creates a new object for every element; two load cases never share one.
    ''' </summary>
    Public Property Vmax() As Vmax
        Get
            Return Me.vmaxField
        End Get
        Set(value As Vmax)
            Me.vmaxField = value
        End Set
    End Property

    Public Property Vmin() As Vmin
        Get
            Return Me.vminField
        End Get
        Set(value As Vmin)
            Me.vminField = value
        End Set
    End Property
End Class

''' <summary>
''' Same four-record layout as the Ultimate case, read from and written under the
''' ServiceCrackControl element name.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class NodeSectionForcesServiceCrackControl

    Private mmaxField As Mmax
    Private mminField As Mmin
    Private vmaxField As Vmax
    Private vminField As Vmin

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Mmax() As Mmax
        Get
            Return Me.mmaxField
        End Get
        Set(value As Mmax)
            Me.mmaxField = value
        End Set
    End Property

    Public Property Mmin() As Mmin
        Get
            Return Me.mminField
        End Get
        Set(value As Mmin)
            Me.mminField = value
        End Set
    End Property

    Public Property Vmax() As Vmax
        Get
            Return Me.vmaxField
        End Get
        Set(value As Vmax)
            Me.vmaxField = value
        End Set
    End Property

    Public Property Vmin() As Vmin
        Get
            Return Me.vminField
        End Get
        Set(value As Vmin)
            Me.vminField = value
        End Set
    End Property
End Class

''' <summary>
''' Identical layout under the ServiceCrackWidth name; because the types share no base, it cannot be
''' assigned where a ServiceCrackControl is expected.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class NodeSectionForcesServiceCrackWidth

    Private mmaxField As Mmax
    Private mminField As Mmin
    Private vmaxField As Vmax
    Private vminField As Vmin

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Mmax() As Mmax
        Get
            Return Me.mmaxField
        End Get
        Set(value As Mmax)
            Me.mmaxField = value
        End Set
    End Property

    Public Property Mmin() As Mmin
        Get
            Return Me.mminField
        End Get
        Set(value As Mmin)
            Me.mminField = value
        End Set
    End Property

    Public Property Vmax() As Vmax
        Get
            Return Me.vmaxField
        End Get
        Set(value As Vmax)
            Me.vmaxField = value
        End Set
    End Property

    Public Property Vmin() As Vmin
        Get
            Return Me.vminField
        End Get
        Set(value As Vmin)
            Me.vminField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds the four records for the FatiguePermanent case; an entry whose four members are all
''' Nothing serializes as an empty element.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class NodeSectionForcesFatiguePermanent

    Private mmaxField As Mmax
    Private mminField As Mmin
    Private vmaxField As Vmax
    Private vminField As Vmin

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Mmax() As Mmax
        Get
            Return Me.mmaxField
        End Get
        Set(value As Mmax)
            Me.mmaxField = value
        End Set
    End Property

    Public Property Mmin() As Mmin
        Get
            Return Me.mminField
        End Get
        Set(value As Mmin)
            Me.mminField = value
        End Set
    End Property

    Public Property Vmax() As Vmax
        Get
            Return Me.vmaxField
        End Get
        Set(value As Vmax)
            Me.vmaxField = value
        End Set
    End Property

    Public Property Vmin() As Vmin
        Get
            Return Me.vminField
        End Get
        Set(value As Vmin)
            Me.vminField = value
        End Set
    End Property
End Class

''' <summary>
''' Four-record layout for entries of the FatigueVariable array; its members default to Nothing like
''' the other load cases.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class NodeSectionForcesFatigueVariable

    Private mmaxField As Mmax
    Private mminField As Mmin
    Private vmaxField As Vmax
    Private vminField As Vmin

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Mmax() As Mmax
        Get
            Return Me.mmaxField
        End Get
        Set(value As Mmax)
            Me.mmaxField = value
        End Set
    End Property

    Public Property Mmin() As Mmin
        Get
            Return Me.mminField
        End Get
        Set(value As Mmin)
            Me.mminField = value
        End Set
    End Property

    Public Property Vmax() As Vmax
        Get
            Return Me.vmaxField
        End Get
        Set(value As Vmax)
            Me.vmaxField = value
        End Set
    End Property

    Public Property Vmin() As Vmin
        Get
            Return Me.vminField
        End Get
        Set(value As Vmin)
            Me.vminField = value
        End Set
    End Property
End Class

''' <summary>
''' Four-record layout for entries of the FatigueCyclic array, with the same rule that a missing
''' child element leaves its member Nothing.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class NodeSectionForcesFatigueCyclic

    Private mmaxField As Mmax
    Private mminField As Mmin
    Private vmaxField As Vmax
    Private vminField As Vmin

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Mmax() As Mmax
        Get
            Return Me.mmaxField
        End Get
        Set(value As Mmax)
            Me.mmaxField = value
        End Set
    End Property

    Public Property Mmin() As Mmin
        Get
            Return Me.mminField
        End Get
        Set(value As Mmin)
            Me.mminField = value
        End Set
    End Property

    Public Property Vmax() As Vmax
        Get
            Return Me.vmaxField
        End Get
        Set(value As Vmax)
            Me.vmaxField = value
        End Set
    End Property

    Public Property Vmin() As Vmin
        Get
            Return Me.vminField
        End Get
        Set(value As Vmin)
            Me.vminField = value
        End Set
    End Property
End Class

''' <summary>
''' Four-record layout for ClassA entries; a ClassA entry and a ClassB entry with equal values are
''' still distinct types.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class NodeSectionForcesClassA

    Private mmaxField As Mmax
    Private mminField As Mmin
    Private vmaxField As Vmax
    Private vminField As Vmin

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Mmax() As Mmax
        Get
            Return Me.mmaxField
        End Get
        Set(value As Mmax)
            Me.mmaxField = value
        End Set
    End Property

    Public Property Mmin() As Mmin
        Get
            Return Me.mminField
        End Get
        Set(value As Mmin)
            Me.mminField = value
        End Set
    End Property

    Public Property Vmax() As Vmax
        Get
            Return Me.vmaxField
        End Get
        Set(value As Vmax)
            Me.vmaxField = value
        End Set
    End Property

    Public Property Vmin() As Vmin
        Get
            Return Me.vminField
        End Get
        Set(value As Vmin)
            Me.vminField = value
        End Set
    End Property
End Class

''' <summary>
''' Four-record layout for ClassB entries, the last of the eight load-case classes referenced by
''' NodeSectionForces.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class NodeSectionForcesClassB

    Private mmaxField As Mmax
    Private mminField As Mmin
    Private vmaxField As Vmax
    Private vminField As Vmin

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Mmax() As Mmax
        Get
            Return Me.mmaxField
        End Get
        Set(value As Mmax)
            Me.mmaxField = value
        End Set
    End Property

    Public Property Mmin() As Mmin
        Get
            Return Me.mminField
        End Get
        Set(value As Mmin)
            Me.mminField = value
        End Set
    End Property

    Public Property Vmax() As Vmax
        Get
            Return Me.vmaxField
        End Get
        Set(value As Vmax)
            Me.vmaxField = value
        End Set
    End Property

    Public Property Vmin() As Vmin
        Get
            Return Me.vminField
        End Get
        Set(value As Vmin)
            Me.vminField = value
        End Set
    End Property
End Class

''' <summary>
''' One element of the model: a label, a type string and four node labels, all kept as Strings. It
''' can be a document root and is the item type of InputElements.Element.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class Element

    ''' <summary>
    ''' None of these strings has a Specified flag; a missing element leaves its field Nothing.
    ''' </summary>
    Private labelField As String
    Private typeField As String
    Private node1Field As String
    Private node2Field As String
    Private node3Field As String
    Private node4Field As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' An integer-typed label held as text, handled the same way as Node.Label.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
    Public Property Label() As String
        Get
            Return Me.labelField
        End Get
        Set(value As String)
            Me.labelField = value
        End Set
    End Property

    ''' <summary>
    ''' Upper-case Type here, unlike the lower-case type element of NodeGeometry, and held as a
    ''' String rather than a Double.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property [Type]() As String
        Get
            Return Me.typeField
        End Get
        Set(value As String)
            Me.typeField = value
        End Set
    End Property

    ''' <summary>
    ''' Node1 to Node4 are each optional text typed as xs:integer; a missing one stays Nothing, not
    ''' 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
    Public Property Node1() As String
        Get
            Return Me.node1Field
        End Get
        Set(value As String)
            Me.node1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
    Public Property Node2() As String
        Get
            Return Me.node2Field
        End Get
        Set(value As String)
            Me.node2Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
    Public Property Node3() As String
        Get
            Return Me.node3Field
        End Get
        Set(value As String)
            Me.node3Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
    Public Property Node4() As String
        Get
            Return Me.node4Field
        End Get
        Set(value As String)
            Me.node4Field = value
        End Set
    End Property
End Class

''' <summary>
''' Root container of the exchange file; it keeps its children as one mixed array rather than one
''' property per kind.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class Input

    ''' <summary>
    ''' Holds objects of eight possible types in file order; the class never allocates it, so it is
    ''' Nothing until read or assigned.
    ''' </summary>
    Private itemsField() As Object

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each XmlElement entry ties an element name to a type. On reading, the element name picks the
    ''' class to create; on writing, an item's runtime type picks the element name, so an item of
    ''' any other type makes serialization fail. The four force-record entries carry no Form
    ''' setting, unlike the other four.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Elements", GetType(InputElements), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlElementAttribute("Info", GetType(InputInfo), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlElementAttribute("Mmax", GetType(Mmax)), _
     System.Xml.Serialization.XmlElementAttribute("Mmin", GetType(Mmin)), _
     System.Xml.Serialization.XmlElementAttribute("Nodes", GetType(InputNodes), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlElementAttribute("ResultNodeLine", GetType(InputResultNodeLine), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlElementAttribute("Vmax", GetType(Vmax)), _
     System.Xml.Serialization.XmlElementAttribute("Vmin", GetType(Vmin))> _
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set(value As Object())
            Me.itemsField = value
        End Set
    End Property
End Class

''' <summary>
''' Descriptive header of the file; every value is text, including the creation date and time, which
''' the class never parses.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InputInfo

    Private softwareProductField As String
    Private softwareVersionField As String
    Private fileCreatedDateField As String
    Private fileCreatedTimeField As String
    ''' <summary>
    ''' ProjectData and ResultData are nested blocks and are Nothing when their elements are absent.
    ''' </summary>
    Private projectDataField As InputInfoProjectData
    Private resultDataField As InputInfoResultData

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property SoftwareProduct() As String
        Get
            Return Me.softwareProductField
        End Get
        Set(value As String)
            Me.softwareProductField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property SoftwareVersion() As String
        Get
            Return Me.softwareVersionField
        End Get
        Set(value As String)
            Me.softwareVersionField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property FileCreatedDate() As String
        Get
            Return Me.fileCreatedDateField
        End Get
        Set(value As String)
            Me.fileCreatedDateField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property FileCreatedTime() As String
        Get
            Return Me.fileCreatedTimeField
        End Get
        Set(value As String)
            Me.fileCreatedTimeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ProjectData() As InputInfoProjectData
        Get
            Return Me.projectDataField
        End Get
        Set(value As InputInfoProjectData)
            Me.projectDataField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ResultData() As InputInfoResultData
        Get
            Return Me.resultDataField
        End Get
        Set(value As InputInfoResultData)
            Me.resultDataField = value
        End Set
    End Property
End Class

''' <summary>
''' Each of these three values is optional text; a missing one is Nothing rather than an empty
''' string.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InputInfoProjectData

    Private idField As String
    Private line1Field As String
    Private nameField As String

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Id() As String
        Get
            Return Me.idField
        End Get
        Set(value As String)
            Me.idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Line1() As String
        Get
            Return Me.line1Field
        End Get
        Set(value As String)
            Me.line1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set(value As String)
            Me.nameField = value
        End Set
    End Property
End Class

''' <summary>
''' ClassAValue, ClassBValue and LineDirection arrive as text; callers that need numbers must
''' convert them and must handle a missing value, which is Nothing.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InputInfoResultData

    Private classAValueField As String
    Private classBValueField As String
    Private lineDirectionField As String

    Public Sub New()
        MyBase.New()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ClassAValue() As String
        Get
            Return Me.classAValueField
        End Get
        Set(value As String)
            Me.classAValueField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ClassBValue() As String
        Get
            Return Me.classBValueField
        End Get
        Set(value As String)
            Me.classBValueField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property LineDirection() As String
        Get
            Return Me.lineDirectionField
        End Get
        Set(value As String)
            Me.lineDirectionField = value
        End Set
    End Property
End Class

''' <summary>
''' Wrapper for the Nodes element; its Node array gathers every Node child in document order.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InputNodes

    Private nodeField As Node()

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The element name Node maps to the Node class, so each child is read as a full Node with its
    ''' own geometry and section forces.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Node", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Node() As Node()
        Get
            Return Me.nodeField
        End Get
        Set(value As Node())
            Me.nodeField = value
        End Set
    End Property
End Class

''' <summary>
''' Wrapper for the Elements element, gathering its Element children into one array.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InputElements

    Private elementField As Element()

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Entries keep the file order; nothing here sorts or checks them by Label.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Element", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Element() As Element()
        Get
            Return Me.elementField
        End Get
        Set(value As Element())
            Me.elementField = value
        End Set
    End Property
End Class

''' <summary>
''' A named line of result nodes: an Id plus its own Node array.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InputResultNodeLine

    Private idField As String
    ''' <summary>
    ''' These Node objects are built separately from those under InputNodes, since the serializer
    ''' creates new instances for each element; the same label in both places gives two independent
    ''' objects.
    ''' </summary>
    Private nodeField As Node()

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Id is free text with no integer data type.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Id() As String
        Get
            Return Me.idField
        End Get
        Set(value As String)
            Me.idField = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated Node children sit directly under ResultNodeLine, with no wrapper element around
    ''' them.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Node", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Node() As Node()
        Get
            Return Me.nodeField
        End Get
        Set(value As Node())
            Me.nodeField = value
        End Set
    End Property
End Class
