' Stand-in for the RDTiff data access library: it reads a plain XML file of its own (see README.md).
Namespace RDTiffDataAccess

    ''' <summary>Entry point of the library: it hands out the data file object.</summary>
    Public Interface IRDTiffData
        ReadOnly Property RDTiffDataFile As Global.RDTiffDataFile.IRDTiffDataFile
    End Interface

    Public Class RDTiffDataClass
        Implements IRDTiffData

        Private ReadOnly m_objDataFile As New Global.RDTiffDataFile.RDTiffDataFileClass

        Public ReadOnly Property RDTiffDataFile As Global.RDTiffDataFile.IRDTiffDataFile Implements IRDTiffData.RDTiffDataFile
            Get
                Return m_objDataFile
            End Get
        End Property

    End Class

End Namespace
