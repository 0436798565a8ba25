Imports System.Security.Cryptography
Imports System.Xml.Serialization
#Region "Classes for Encrypt/Decrypt Inifile"

''' <summary>
''' Serialize and deserialize inifile content (Ini)
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class LicenseFile
    ''' <summary>
    ''' XmlSerializer writes each public property as a child element; Version here is a String,
    ''' while the other license classes use Integer.
    ''' </summary>
    Public Property Lizenznehmer() As String
    Public Property Ort() As String
    Public Property Produkt() As String
    Public Property Version() As String
    Public Property Lizenzcode() As String


    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor to rebuild the object when reading a
    ''' file.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Version is not set here and stays Nothing until it is assigned.
    ''' </summary>
    Public Sub New(Lizenznehmer As String, Ort As String, Produkt As String, Lizenzcode As String)
        Me.Lizenznehmer = Lizenznehmer
        Me.Ort = Ort
        Me.Produkt = Produkt
        Me.Lizenzcode = Lizenzcode
    End Sub
End Class

''' <summary>
''' XmlAttribute and XmlText make each entry one element, with the address in an Email attribute
''' and the code as its inner text.
''' </summary>
Public Class LizenzcodeEmail
    <XmlAttribute>
    Public Email As String
    <XmlText>
    Public Lizenzcode As String
End Class

''' <summary>
''' Same element shape as LizenzcodeEmail, but the attribute is SID.
''' </summary>
Public Class LizenzcodeSid
    <XmlAttribute>
    Public SID As String
    <XmlText>
    Public Lizenzcode As String
End Class

''' <summary>
''' Serializable affects only runtime serialization; XmlSerializer ignores it and uses the
''' public properties.
''' </summary>
<Serializable()>
Public Class LicenseFileEmail
    Public Property Lizenznehmer() As String
    Public Property Ort() As String
    Public Property Produkt() As String
    Public Property Version() As Integer
    Public Property Edition() As String

    ''' <summary>
    ''' The list is written as a Lizenzcodes element with one Lizenzcode child per entry, so two
    ''' entries give two children.
    ''' </summary>
    <XmlArrayItem("Lizenzcode")>
    Public Property Lizenzcodes() As List(Of LizenzcodeEmail)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Version stays 0 and Edition stays Nothing; the caller's list is stored by reference, so
    ''' later changes to it show up here.
    ''' </summary>
    Public Sub New(Lizenznehmer As String, Ort As String, Produkt As String, Lizenzcode As List(Of LizenzcodeEmail))
        Me.Lizenznehmer = Lizenznehmer
        Me.Ort = Ort
        Me.Produkt = Produkt
        Me.Lizenzcodes = Lizenzcode
    End Sub
End Class

<Serializable()>
Public Class LicenseFileSid
    Public Property Lizenznehmer() As String
    Public Property Ort() As String
    Public Property Produkt() As String
    Public Property Version() As Integer
    Public Property Edition() As String

    <XmlArrayItem("Lizenzcode")>
    Public Property Lizenzcodes() As List(Of LizenzcodeSid)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Unlike the e-mail variant, this one also sets Edition, but Version still stays 0.
    ''' </summary>
    Public Sub New(Lizenznehmer As String, Ort As String, Produkt As String, Edition As String, Lizenzcode As List(Of LizenzcodeSid))
        Me.Lizenznehmer = Lizenznehmer
        Me.Ort = Ort
        Me.Produkt = Produkt
        Me.Edition = Edition
        Me.Lizenzcodes = Lizenzcode
    End Sub
End Class


#End Region
