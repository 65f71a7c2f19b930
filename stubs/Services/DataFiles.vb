' Stand-in helper for the host's data access: opens the stand-ins' data files in the Data folder beside this assembly.
Imports System.IO
Imports System.Xml.Linq

Namespace TALMEBEX.Services

    ''' <summary>
    ''' Opens the data files the stand-in services read (Data\ beside TALMEBEX.Services.dll).
    ''' </summary>
    Friend Module DataFiles

        ''' <summary>
        ''' Loads the named XML file from the Data folder next to this assembly.
        ''' </summary>
        Friend Function Load(ByVal name As String) As XDocument
            Dim folder As String = Path.GetDirectoryName(GetType(DataFiles).Assembly.Location)
            Return XDocument.Load(Path.Combine(folder, "Data", name))
        End Function

    End Module

End Namespace
