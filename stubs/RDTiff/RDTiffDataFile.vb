' Stand-in for the RDTiff data access library: it reads a plain XML file of its own (see README.md).
Imports System.IO
Imports System.Xml
Imports RDTiffDefinition

Namespace RDTiffDataFile

    Public Interface IRDTiffDataFile
        Sub OpenFile(ByVal FileName As String)
        Sub CloseFile()
        ReadOnly Property Channels As Channels
    End Interface

    ''' <summary>Reads the whole file when it is opened. Channels is Nothing while no file is open.</summary>
    Public Class RDTiffDataFileClass
        Implements IRDTiffDataFile

        Private m_objChannels As Channels

        Public Sub OpenFile(ByVal FileName As String) Implements IRDTiffDataFile.OpenFile
            Dim objRoot As XElement
            Try
                objRoot = XDocument.Load(FileName).Root
            Catch ex As XmlException
                Throw New InvalidDataException(FileName & " is not an RDTiff XML file: " & ex.Message, ex)
            End Try
            If objRoot.Name <> "RDTiff" Then
                Throw New InvalidDataException(FileName & " is not an RDTiff XML file: its root element is " & objRoot.Name.LocalName & ".")
            End If
            m_objChannels = New Channels(objRoot.Elements("Channel").Select(Function(e) New Channel(e)))
        End Sub

        Public Sub CloseFile() Implements IRDTiffDataFile.CloseFile
            m_objChannels = Nothing
        End Sub

        Public ReadOnly Property Channels As Channels Implements IRDTiffDataFile.Channels
            Get
                Return m_objChannels
            End Get
        End Property

    End Class

End Namespace
