' Stand-ins for the client's control and utility libraries: FFComboBox, Utilities.clsXMLConfig
' and TRC_Input.MUAttribute.
Namespace FFComboBox

    ''' <summary>A combo box that keeps a data object for each index, apart from its items.</summary>
    Public Class FFComboBox
        Inherits ComboBox

        Private ReadOnly m_ItemData As New Dictionary(Of Integer, Object)

        ''' <summary>The object kept for an index, or Nothing when it has none.</summary>
        Public Property ItemData(ByVal index As Integer) As Object
            Get
                Dim value As Object = Nothing
                m_ItemData.TryGetValue(index, value)
                Return value
            End Get
            Set(ByVal value As Object)
                m_ItemData(index) = value
            End Set
        End Property

        ''' <summary>The index of the item added last (to the end of an unsorted list).</summary>
        Public ReadOnly Property NewIndex As Integer
            Get
                Return Items.Count - 1
            End Get
        End Property

        Public Property ButtonColor As Color = SystemColors.Control
    End Class

End Namespace

Namespace Utilities

    ''' <summary>Reads a flat XML config file: one element per key under the root.</summary>
    Public Class clsXMLConfig
        Private m_Document As Xml.XmlDocument
        Public Property XMLPath As String

        Public Sub LoadXML()
            m_Document = New Xml.XmlDocument
            m_Document.Load(XMLPath)
        End Sub

        ''' <summary>The text of the key's element, or "" when the file has none.</summary>
        Public Function Value(ByVal key As String) As String
            Dim node As Xml.XmlNode = m_Document.DocumentElement(key)
            Return If(node Is Nothing, "", node.InnerText.Trim)
        End Function
    End Class

End Namespace

Namespace TRC_Input

    ''' <summary>The material-unit attributes entered for a new component.</summary>
    Public Class MUAttribute
        Public Property DateCode As String = ""
        Public Property LotCode As String = ""
        Public Property MPN As String = ""
        Public Property TraceCode As String = ""
        Public Property VendorCode As String = ""
        Public Property MUSN As String = ""
    End Class

End Namespace
