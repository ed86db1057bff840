Imports System.IO
Imports System.Net.Sockets
Imports System.Threading

Module modVarijabli

    'Server ProductVersion
    'ClientServerProtocol Change Log
    '5.0.3.0 - 
    '5.0.5.0 - ReportSamoNeSprovedeni Log
    '5.0.5.0 - Pozitivni i Negativni tehnicki prichini
    '5.0.6.0 - Primenet
    'Client
    ' 6.0.1 - 6.0.15 
    'Server 6.x.x
    ' 6.0.16 - ne se menja nisto vo server
    ' 6.0.17 - nova komanda 223 - GetFirstNetControllerRedBr
    '          promeneta 212 dodadena struktura vo Log daden User i Reader
    '          promeneta 171 dodadena struktura Area.Count i Area NN - Neto broj users
    ' 6.0.18 - 
    ' 6.0.19 - na server se pushti promena
    '  - na client se ispushta
    '  - nova komanda 224 - ClientCommand_SaveNewUniReportToPrimenet


    Friend gstrSoftwareTitle As String
    Friend gcolorTitle As System.Drawing.Color

#Region "Definicii za tabelite"
    'ControllerType
    'ControllersLevel
    'Users
    'Controllers
    'Users
    'AuthorizedPersonsShadowTable
    'CardShadowTable
    'Portal
    'ASSA
    'Sigur
    'Parameters
    'PrescanString
    'Departments
    'AL
    'FloorPlans
    'GR
    'EGK
    'CR

    'Messages

    'Areas
    'Dosimetri 

#End Region

#Region "Definicija za localConnection"

    'localconn
    'dtbTableName

#End Region

#Region "Pomosni Strukturi"

#End Region

#Region "Strukturi za NBG_ES"

#End Region

#Region "Strukturi za ES"

#End Region

#Region "Struktura Client"

    ''' <summary>
    ''' stClient is a value type, so glistClients(i) returns a copy. To change a field, copy the
    ''' element out, change it and assign it back. Copies still share the same TcpClient, stream and
    ''' thread objects.
    ''' </summary>
    Friend Structure stClient

        ''' <summary> TCP Client za ES</summary>
        Dim tcpclient As TcpClient

        ''' <summary> TCP Stream za ES</summary>
        Dim stream As NetworkStream

        ''' <summary> TCP Client za Large Data</summary>
        Dim tcpclientLargeData As TcpClient

        ''' <summary> TCP Stream za Large Data</summary>
        Dim streamLargeData As NetworkStream

        ''' <summary>Operater vo Clientot od tabela Users</summary>
        Dim Operrator As Integer

        ''' <summary> Operator Name</summary>
        Dim OperatorName As String

        ''' <summary> Imeto na kompjuterot</summary>
        Dim PCName As String

        ''' <summary> Thread za prakjanje poraki</summary>
        Dim thrdSendLargeDataToClient As Thread

        ''' <summary> Verzija vo Client Program niza</summary>
        Dim ClientVersion As Version

    End Structure

    ''' <summary>
    ''' List(Of T) does not synchronize itself, so code reaching it from several threads has to lock
    ''' around each access.
    ''' </summary>
    Friend glistClients As New List(Of stClient)

#End Region

#Region "Struktura Controller"

    Friend glistControllerTypes As New List(Of stControllerType)

    ''' <summary>
    ''' Ratio and RatioVal are reference fields, so copies of one controller type share the same
    ''' lists.
    ''' </summary>
    Friend Structure stControllerType
        Public RedBr As Integer
        Public Name As String
        Public Readers As Integer
        Public Doors As Integer
        Public FI As Integer
        Public FO As Integer
        Public Ratio As List(Of String)
        Public RatioVal As List(Of Integer)
        Public TZ As Integer
        Public Holidays As Integer
        Public PCode As Integer
        Public RangedHolidays As Integer

    End Structure


#End Region

    Friend gstrRecordSelectionFormula As String = ""

#Region "Strukturi za Event vo Citac, ControllerType, Status"



#End Region

#Region "TCPListeners"

    ''' <summary>
    ''' Events and large data use separate ports, matching the two TcpClient and stream pairs held
    ''' in stClient.
    ''' </summary>
    Friend glist_TCPListeners As New List(Of TcpListener)

    Friend glist_TCPListeners_LargeData As New List(Of TcpListener)

#End Region

    Friend glistMessage As New List(Of Byte)
    Friend gblnKraj As Boolean = False
    Friend glistInData As New List(Of Integer)

    Friend gstrReportTitle As String = ""
    Friend gstrRepFilter As String = ""

    Friend glistCOMPorts As New List(Of Byte)

    Friend glistMessageForClient As New List(Of Byte)

    Friend gintClientWhoSentCommand_Operator As Integer = 0


    ''' <summary> Port za events</summary>
    Friend gintPortEvents As Integer = 54321

    ''' <summary> Port za Large Data</summary>
    Friend gintPortLargeData As Integer = 54322

#Region "Struktura Portal"

    ''' <summary>
    ''' The same copy rule applies here. Setting Connected or PullNow on a copy leaves the list
    ''' entry unchanged, while TCP_Client and TCP_Stream stay shared between copies.
    ''' </summary>
    Friend Structure stPortal
        Dim RedBr As Integer
        Dim strRedBr As String
        Dim Name As String
        Dim Network As Boolean
        Dim Com As String
        Dim IP As String
        Dim Port As String
        Dim TCP_Client As TcpClient
        Dim TCP_Stream As Stream
        Dim Connected As Boolean
        Dim ResponseTime As Integer
        Dim PullNow As Boolean

    End Structure

    Friend gintCT As Integer

    Friend glistControllerNames As New List(Of String)

    Friend gstrReport As String

    Friend glistPortals As New List(Of stPortal)

    ''' <summary>
    ''' This holds a copy of a portal structure. Changes to it are not seen in glistPortals until
    ''' written back.
    ''' </summary>
    Friend gstPortalNow As stPortal


#End Region

#Region "Strukturi za Cards"

    Friend gblnSetTimeToAllEWS As Boolean
    Friend gintConConfig, gintPortalConfig As Integer
    Friend gdsReport As DataSet

    Friend gstrDBNastani As String

    Friend gintPortal As Integer
    Friend gstrPortalIP As String

    Friend gstrPortalName As String

    Friend AESKEY() As Byte

#End Region

    ''' <summary> Za da prozeme informacija koja kolekcija na Network kontroleri treba da ja vrati</summary>
    Friend garrCommandFromClient() As Byte


    ''' <summary> Array za cuvanje se na Operators Last Edit DateTime</summary>
    Friend garrTablesDate() As Double = New Double(gintBrojNaTabeliVoBazaMinusEden) {}

    Friend glistThreadMessages As New List(Of List(Of Byte))

    Friend gintEWSRetryCounter As Integer

    Friend gstrDBSystemEvents As String
    Friend gPCgoingToSleep_Time As DateTime
    Friend gblnPCgoingToSleep As Boolean = False

    Friend gstrLogFile As String

    Friend gintWebOperator As Integer

End Module
