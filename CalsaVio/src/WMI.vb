Imports System.Management
Imports System.Net
Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' Gathers machine details through WMI queries on the local computer, caches them in fields,
''' and formats them as HTML rows or plain-text report sections.
''' </summary>
Public Class WMI
	Private objOS As ManagementObjectSearcher
	Private objCS As ManagementObjectSearcher
	Private objDisks As ManagementObjectSearcher
	Private objWindowsProducts As ManagementObjectSearcher
	Private objNetworkAdapters As ManagementObjectSearcher
	Private objInstalledPrinters As ManagementObjectSearcher
	Private objServices As ManagementObjectSearcher
	''' <summary>
	''' objMgmt is the loop variable for every query method, so it holds the last object visited
	''' by whichever method ran last.
	''' </summary>
	Private objMgmt As ManagementObject

	' The private member for the name property.
	Private m_strComputerName As String
	' The private member for the name Manufacturer.
	Private m_strManufacturer As String
	' The private member for the name Model.
	Private m_StrModel As String
	' The private member for the OS name.
	Private m_strOSName As String
	' The private member for the OS version.
	Private m_strOSVersion As String
	' The private member for the system type.
	Private m_strSystemType As String
	' The private member for the Total Physical Memory.
	Private m_strTPM As String
	' The private member for the Windows Directory.
	Private m_strWindowsDir As String
	' The private member for the physical disk list
	Private m_strPhysicalDisk As ArrayList = New ArrayList
	' The private member for the logical disk list
	Private m_strLogicalDisk As ArrayList = New ArrayList
	' The private member for the system product list
	Private m_strWindowsProducts As ArrayList = New ArrayList
	' The private member for the network adapters list
	Private m_strNetworkAdapters As ArrayList = New ArrayList
	' The private member for the printers list
	Private m_strInstalledPrinters As ArrayList = New ArrayList
	' The private member for the services list
	Private m_strServices As ArrayList = New ArrayList

	' The computer name property
	Public ReadOnly Property ComputerName() As String
		Get
			Return m_strComputerName
		End Get
	End Property

	' The Manufacturer property
	Public ReadOnly Property Manufacturer() As String
		Get
			Return m_strManufacturer
		End Get
	End Property

	' The Model ( most likely PC model ) property
	Public ReadOnly Property Model() As String
		Get
			Return m_StrModel
		End Get
	End Property

	' The Operating system name property
	Public ReadOnly Property OsName() As String
		Get
			' Every read runs a new query and first blanks the OS name, version, computer name
			' and Windows directory. A failed query leaves those three as "" and only the name
			' gets a message.
			Try ' it gets the OS name from here
				' Initialize the object state
				m_strOSName = ""
				m_strOSVersion = ""
				m_strComputerName = ""
				m_strWindowsDir = ""

				' Set the searcher object to use OperatingSystem
				objOS = New ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")

				' Loop through and get the single object
				For Each objMgmt In objOS.Get()
					' If our object is not nothing
					If Not IsNothing(objMgmt("name")) Then
						' Tell the property to return it
						m_strOSName = objMgmt("name").ToString()
					End If
					' If our object is not nothing
					If Not IsNothing(objMgmt("version")) Then
						' Tell the property to return it
						m_strOSVersion = objMgmt("version").ToString()
					End If
					' If our object is not nothing
					If Not IsNothing(objMgmt("csname")) Then
						' Tell the property to return it
						m_strComputerName = objMgmt("csname").ToString()
					End If
					' If our object is not nothing
					If Not IsNothing(objMgmt("windowsdirectory")) Then
						' Tell the property to return it
						m_strWindowsDir = objMgmt("windowsdirectory").ToString()
					End If
				Next
			Catch ex As Exception
				m_strOSName = "Could Not Detect OS"
			End Try
			Return m_strOSName
		End Get
	End Property

	' The Operating system version property
	Public ReadOnly Property OSVersion() As String
		Get
			Return m_strOSVersion
		End Get
	End Property

	' The System type property
	Public ReadOnly Property SystemType() As String
		Get
			Return m_strSystemType
		End Get
	End Property

	' The total physical memory property
	Public ReadOnly Property TotalPhysicalMemory() As String
		Get
			Return m_strTPM
		End Get
	End Property

	' The windows directory property
	Public ReadOnly Property WindowsDirectory() As String
		Get
			Return m_strWindowsDir
		End Get
	End Property

	' The physical disk drive array property
	Public ReadOnly Property PhysicalDiskArray() As ArrayList
		Get
			Return m_strPhysicalDisk
		End Get
	End Property

	' The logical disk drive array property
	Public ReadOnly Property LogicalDiskArray() As ArrayList
		Get
			Return m_strLogicalDisk
		End Get
	End Property

	' The Windows products array property
	Public ReadOnly Property WindowsProducts() As ArrayList
		Get
			' Each read queries Win32_Product again and appends to the same list that
			' GetAllTheInfo fills. Enumerating Win32_Product can take a long time.
			Try
				' Set the searcher object to use Product
				objWindowsProducts = New ManagementObjectSearcher("SELECT * FROM Win32_Product")

				' Loop through all installed products
				For Each objMgmt In objWindowsProducts.Get()
					' "???" stands in for a product name or version that WMI returns as null.
					Dim strMgmtName As String = "???"
					Dim strMgmtVersion As String = "???"

					' If our object is not nothing
					If Not IsNothing(objMgmt("Name")) Then
						' save it
						strMgmtName = objMgmt("Name").ToString()
					End If

					' If our object is not nothing
					If Not IsNothing(objMgmt("Version")) Then
						strMgmtVersion = objMgmt("Version").ToString()
					End If

					' Add the name and version to the list
					m_strWindowsProducts.Add(strMgmtName & ", Version " & strMgmtVersion)

				Next
			Catch ex As Exception
				' Because the failure path also adds an entry, the list is empty only when the
				' query returned no products.
				m_strWindowsProducts.Add("Exception ocurred getting windows products")
			End Try
			Return m_strWindowsProducts
		End Get
	End Property

	' The Network Adapters array property
	Public ReadOnly Property NetworkAdapters() As ArrayList
		Get
			Return m_strNetworkAdapters
		End Get
	End Property

	' The installed printers array property
	Public ReadOnly Property InstalledPrinters() As ArrayList
		Get
			Return m_strInstalledPrinters
		End Get
	End Property

	' The Services array property
	Public ReadOnly Property InstalledServices() As ArrayList
		Get
			Return m_strServices
		End Get
	End Property

	' Constructor
	Public Sub New()

	End Sub

	'-------------------------------------------------------------------
	' The virtual entry point into this class
	'
	' INPUTS: None
	'
	' RETURNS: No return value
	'
	'-------------------------------------------------------------------
	Public Sub GetAllTheInfo()
		' Collect lots of useful info from WMI
		Try
			' Initialize the object state
			m_strOSName = ""
			m_strOSVersion = ""
			m_strComputerName = ""
			m_strWindowsDir = ""

			' Set the searcher object to use OperatingSystem
			objOS = New ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")

			' Loop through and get the single object
			For Each objMgmt In objOS.Get()
				' If our object is not nothing
				If Not IsNothing(objMgmt("name")) Then
					' Tell the property to return it
					m_strOSName = objMgmt("name").ToString()
				End If
				' If our object is not nothing
				If Not IsNothing(objMgmt("version")) Then
					' Tell the property to return it
					m_strOSVersion = objMgmt("version").ToString()
				End If
				' If our object is not nothing
				If Not IsNothing(objMgmt("csname")) Then
					' Tell the property to return it
					m_strComputerName = objMgmt("csname").ToString()
				End If
				' If our object is not nothing
				If Not IsNothing(objMgmt("windowsdirectory")) Then
					' Tell the property to return it
					m_strWindowsDir = objMgmt("windowsdirectory").ToString()
				End If
			Next

			' Initialize the object state
			m_strManufacturer = ""
			m_StrModel = ""
			m_strSystemType = ""
			m_strTPM = ""

			' Set the searcher object to use ComputerSystem
			objCS = New ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem")

			' Loop through and get the single object
			For Each objMgmt In objCS.Get()
				' If our object is not nothing
				If Not IsNothing(objMgmt("manufacturer")) Then
					' Tell the property to return it
					m_strManufacturer = objMgmt("manufacturer").ToString()
				End If
				' If our object is not nothing
				If Not IsNothing(objMgmt("model")) Then
					' Tell the property to return it
					m_StrModel = objMgmt("model").ToString()
				End If
				' If our object is not nothing
				If Not IsNothing(objMgmt("systemtype")) Then
					' Tell the property to return it
					m_strSystemType = objMgmt("systemtype").ToString()
				End If
				' If our object is not nothing
				If Not IsNothing(objMgmt("totalphysicalmemory")) Then
					' Tell the property to return it
					m_strTPM = objMgmt("totalphysicalmemory").ToString()
				End If
			Next

			Try
				' Set the searcher object to use LogicalDisk
				objDisks = New ManagementObjectSearcher("SELECT * FROM Win32_LogicalDisk")
				Dim dL As String
				Dim dS As Double

				' Loop through and get the disk list
				For Each objMgmt In objDisks.Get()
					' start the output line with null
					dL = ""

					' Get the logical drive size
					Try
						dS = Convert.ToDouble(Convert.ToString(objMgmt("Size"))) / 1048576
						dL = Convert.ToString(objMgmt("DeviceID")) & " - Size: " & CInt(dS) & "M "

						' Above 1024 MB the size is shown in G. For example, 500107862016
						' bytes is about 476940 MB, and 476940 / 1024 is about 465.8, which
						' CInt rounds to 466G.
						If dS > 1024 Then
							dL = Convert.ToString(objMgmt("DeviceID")) & " - Size: " & CInt(dS / 1024) & "G "
						End If
					Catch sizeEx As Exception
						dL = Convert.ToString(objMgmt("DeviceID")) & " - Size: (No Media Present) "
					End Try

					' What kind of drive are we dealing with
					Select Case Convert.ToInt32(Convert.ToString(objMgmt("DriveType")))
						Case 0
							dL &= "  (Unknown)"
						Case 1
							dL &= "  (No Root Directory)"
						Case 2
							dL &= "  (Removable Disk)"
						Case 3
							dL &= "  (Local Disk)"
						Case 4
							dL &= "  (Network Drive)"
						Case 5
							dL &= "  (Compact Disk)"
						Case 6
							dL &= "  (RAM Disk)"
					End Select

					' Add the drive info to our private member
					m_strLogicalDisk.Add(dL)
				Next
			Catch ex1 As Exception
				m_strLogicalDisk.Add("No Logical Drives Detected")
			End Try

			Try
				' Set the searcher object to use DiskDrive
				objDisks = New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
				Dim dS As Double

				' Loop through and get the disk list
				For Each objMgmt In objDisks.Get()
					' Size and Model are read without null checks. One drive missing either of
					' them throws out of the whole loop, so the catch adds "No Physical Drives
					' Detected" after the drives already listed. Dividing by 1073741824 gives
					' GB, so 256060514304 bytes is about 238.5, shown as 238G.
					dS = CDbl(objMgmt("Size").ToString()) / 1073741824
					m_strPhysicalDisk.Add(objMgmt("Model").ToString() & " - Size: " & CInt(dS) & "G")
				Next
			Catch ex1 As Exception
				m_strPhysicalDisk.Add("No Physical Drives Detected")
			End Try

			Try
				' Set the searcher object to use Product
				objWindowsProducts = New ManagementObjectSearcher("SELECT * FROM Win32_Product")

				' Loop through all installed products
				For Each objMgmt In objWindowsProducts.Get()
					Dim strMgmtName As String = "???"
					Dim strMgmtVersion As String = "???"

					' If our object is not nothing
					If Not IsNothing(objMgmt("Name")) Then
						' save it
						strMgmtName = objMgmt("Name").ToString()
					End If

					' If our object is not nothing
					If Not IsNothing(objMgmt("Version")) Then
						strMgmtVersion = objMgmt("Version").ToString()
					End If

					' Add the name and version to the list
					m_strWindowsProducts.Add(strMgmtName & ", Version " & strMgmtVersion)

				Next
			Catch ex As Exception
				m_strWindowsProducts.Add("Exception ocurred getting windows products")
			End Try

			Try
				' Set the searcher object to use NetworkAdapter
				objNetworkAdapters = New ManagementObjectSearcher("SELECT * FROM Win32_NetworkAdapter")

				' Loop through all network adapters
				For Each objMgmt In objNetworkAdapters.Get()
					' If our ProductName is not nothing
					If Not IsNothing(objMgmt("ProductName")) Then
						' Add it to the list
						m_strNetworkAdapters.Add(objMgmt("ProductName").ToString())
					End If
				Next
			Catch ex As Exception
				m_strNetworkAdapters.Add("No Network Adapters Detected")
			End Try

			Try
				' Set the searcher object to use Printers
				objInstalledPrinters = New ManagementObjectSearcher("SELECT * FROM Win32_Printer")

				' Loop through all printers
				For Each objMgmt In objInstalledPrinters.Get()
					' Add it to the list
					m_strInstalledPrinters.Add(objMgmt("DeviceID").ToString())
				Next
			Catch ex As Exception
				m_strInstalledPrinters.Add("No Printers Detected")

			End Try
		Catch ex As Exception
			' This is reached only when the OS or ComputerSystem query fails, because each
			' later query has its own Try. All the scalar fields end up "" and every list gets
			' a placeholder line.
			m_strOSName = ""
			m_strOSVersion = ""
			m_strComputerName = ""
			m_strWindowsDir = ""
			m_strManufacturer = ""
			m_StrModel = ""
			m_strSystemType = ""
			m_strTPM = ""
			m_strLogicalDisk.Add("No Logical Drives Detected")
			m_strPhysicalDisk.Add("No Physical Drives Detected")
			m_strWindowsProducts.Add("No Windows Products Detected")
			m_strNetworkAdapters.Add("No Network Adapters Detected")
			m_strInstalledPrinters.Add("No Printers Detected")
			m_strServices.Add("No Services Detected")
		End Try
	End Sub

	'---------------------------------------------------------------------------
	' Name: getServiceCollection
	' Inputs: stringQuery - the object query that will be returned
	' Returns: ManagementObjectCollection: the objects that result from the search.
	' Assumes: None
	' Bugs: None known.
	' Notes: Returns null if nothing came back.
	'---------------------------------------------------------------------------
	Private Function getServiceCollection(ByVal stringQuery As String) As ManagementObjectCollection
		' Runs the query against root\cimv2 on the local machine and returns Nothing if the
		' query throws.
		Dim moSearch As ManagementObjectSearcher
		Dim moReturnCollection As ManagementObjectCollection = Nothing
		Dim objectQuery As ObjectQuery
		Dim serverName As String = "localhost"
		Dim scope As New ManagementScope("\\" & serverName & "\root\cimv2")
		objectQuery = New ObjectQuery(stringQuery)
		moSearch = New ManagementObjectSearcher(scope, objectQuery)
		Try
			moReturnCollection = moSearch.Get()
		Catch myException As Exception
		End Try
		Return moReturnCollection
	End Function

	''' <summary>
	''' This reads the fields on this instance, so GetAllTheInfo must have run first, or the
	''' rows come out blank. The contact fields are put in exactly as passed.
	''' </summary>
	Public Function CreateSystemInfo(ByVal strEmailAddress As String, ByVal strPhone As String, ByVal strCallTime As String, ByVal strUserIssue As String) As String
		' Build an HTML table of the collected info
		Dim strReturn As String
		Dim info As New WMI
		Dim ipEntry As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName)

		strReturn = "<table width='100%' border='1'>"

		strReturn &= "<tr><td colspan='2' align='left'><b>Contact Information</b></td></tr>"
		strReturn &= "<tr><td>Email Address</td><td>" & strEmailAddress & "</td></tr>"
		strReturn &= "<tr><td>Phone</td><td>" & strPhone & "</td></tr>"
		strReturn &= "<tr><td>Best Call Time</td><td>" & strCallTime & "</td></tr>"
		strReturn &= "<tr><td colspan='2' align='left'><b>User Issue</b></td></tr>"
		strReturn &= "<tr><td colspan='2' align='left'>" & strUserIssue & "</td></tr>"
		strReturn &= "<tr><td colspan='2' align='center'><b>User System Information</b></td></tr>"

		strReturn &= "<tr><td colspan='2' align='left'><b>PC Description</b></td></tr>"
		strReturn &= "<tr><td>System Type</td><td>" & m_strSystemType & "</td></tr>"
		strReturn &= "<tr><td>Computer Name</td><td>" & m_strComputerName & "</td></tr>"
		strReturn &= "<tr><td>Manufacturer</td><td>" & m_strManufacturer & "</td></tr>"
		strReturn &= "<tr><td>Model</td><td>" & m_StrModel & "</td></tr>"

		strReturn &= "<tr><td colspan='2' align='left'><b>Operating System</b></td></tr>"
		strReturn &= "<tr><td>OS Name</td><td>" & m_strOSName & "</td></tr>"
		strReturn &= "<tr><td>OS Version</td><td>" & m_strOSVersion & "</td></tr>"
		strReturn &= "<tr><td>Windows Directory</td><td>" & m_strWindowsDir & "</td></tr>"
		' An empty memory value becomes "0", so CDbl below has a number and the row shows 0M.
		If m_strTPM = "" Then
			m_strTPM = "0"
		End If
		strReturn &= "<tr><td colspan='2' align='left'><b>RAM</b></td></tr>"
		' The memory value is in bytes, and /1048576 gives MB. For example, 8589934592 becomes
		' 8192M.
		strReturn &= "<tr><td>RAM</td><td>" & CInt(CDbl(m_strTPM) / 1048576) & "M</td></tr>"

		strReturn &= "<tr><td colspan='2' align='left'><b>Network</b></td></tr>"
		strReturn &= "<tr><td>IP Address: </td><td>" & ipEntry.AddressList(0).ToString & "</td></tr>"
		' SystemInformation.Network is a Boolean, so this cell shows True or False.
		strReturn &= "<tr><td>Network Connection</td><td>" & SystemInformation.Network & "</td></tr>"

		Dim strCurrent As String = ""
		For Each strCurrent In m_strNetworkAdapters
			strReturn &= "<tr><td>Adapter</td><td>" & strCurrent & "</td></tr>"
		Next

		' Disk Info
		strReturn &= "<tr><td colspan='2' align='left'><b>Physical Drives</b></td></tr>"
		Dim diskCurrent As String = ""
		For Each diskCurrent In m_strPhysicalDisk
			strReturn &= "<tr><td>Drive</td><td>" & diskCurrent & "</td></tr>"
		Next

		strReturn &= "<tr><td colspan='2' align='left'><b>Logical Drives</b></td></tr>"
		Dim logicalCurrent As String = ""
		For Each logicalCurrent In m_strLogicalDisk
			strReturn &= "<tr><td>Drive</td><td>" & logicalCurrent & "</td></tr>"
		Next

		' Installed products, Printers, Services
		strReturn &= "<tr><td colspan='2' align='left'><b>Installed Products</b></td></tr>"
		Dim aProduct As String = ""
		For Each aProduct In m_strWindowsProducts
			strReturn &= "<tr><td>Installed Product</td><td>" & aProduct & "</td></tr>"
		Next

		strReturn &= "<tr><td colspan='2' align='left'><b>Installed Printers</b></td></tr>"
		Dim aPrinter As String = ""
		For Each aPrinter In m_strInstalledPrinters
			strReturn &= "<tr><td>Installed Printer</td><td>" & aPrinter & "</td></tr>"
		Next
		strReturn &= "<tr><td colspan='2' align='left'><b>Installed Services</b></td></tr>"
		Dim aService As String = ""
		For Each aService In m_strServices
			strReturn &= "<tr><td>Service</td><td>" & aService & "</td></tr>"
		Next

		Return strReturn
		' End of function
	End Function

	''' <summary>
	''' This returns only &lt;tr&gt; rows, so the caller has to supply the enclosing table.
	''' </summary>
	Public Function CreateSystemInfo2() As String
		' Build HTML table rows of the collected info
		Dim strReturn As String = ""
		Dim info As New WMI
		Dim ipEntry As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName)

		strReturn &= "<tr><td colspan='2' align='center'><b>User System Information</b></td></tr>"

		strReturn &= "<tr><td colspan='2' align='left'><b>PC Description</b></td></tr>"
		strReturn &= "<tr><td>System Type</td><td>" & m_strSystemType & "</td></tr>"
		strReturn &= "<tr><td>Computer Name</td><td>" & m_strComputerName & "</td></tr>"
		strReturn &= "<tr><td>Manufacturer</td><td>" & m_strManufacturer & "</td></tr>"
		strReturn &= "<tr><td>Model</td><td>" & m_StrModel & "</td></tr>"

		strReturn &= "<tr><td colspan='2' align='left'><b>Operating System</b></td></tr>"
		strReturn &= "<tr><td>OS Name</td><td>" & m_strOSName & "</td></tr>"
		strReturn &= "<tr><td>OS Version</td><td>" & m_strOSVersion & "</td></tr>"
		strReturn &= "<tr><td>Windows Directory</td><td>" & m_strWindowsDir & "</td></tr>"
		If m_strTPM = "" Then
			m_strTPM = "0"
		End If
		strReturn &= "<tr><td colspan='2' align='left'><b>RAM</b></td></tr>"
		strReturn &= "<tr><td>RAM</td><td>" & CInt(CDbl(m_strTPM) / 1048576) & "M</td></tr>"

		strReturn &= "<tr><td colspan='2' align='left'><b>Network</b></td></tr>"
		strReturn &= "<tr><td>IP Address: </td><td>" & ipEntry.AddressList(0).ToString & "</td></tr>"
		strReturn &= "<tr><td>Network Connection</td><td>" & SystemInformation.Network & "</td></tr>"

		Dim strCurrent As String = ""
		For Each strCurrent In m_strNetworkAdapters
			strReturn &= "<tr><td>Adapter</td><td>" & strCurrent & "</td></tr>"
		Next

		' Disk Info
		strReturn &= "<tr><td colspan='2' align='left'><b>Physical Drives</b></td></tr>"
		Dim diskCurrent As String = ""
		For Each diskCurrent In m_strPhysicalDisk
			strReturn &= "<tr><td>Drive</td><td>" & diskCurrent & "</td></tr>"
		Next

		strReturn &= "<tr><td colspan='2' align='left'><b>Logical Drives</b></td></tr>"
		Dim logicalCurrent As String = ""
		For Each logicalCurrent In m_strLogicalDisk
			strReturn &= "<tr><td>Drive</td><td>" & logicalCurrent & "</td></tr>"
		Next

		' Installed products, Printers, Services
		strReturn &= "<tr><td colspan='2' align='left'><b>Installed Products</b></td></tr>"
		Dim aProduct As String = ""
		For Each aProduct In m_strWindowsProducts
			strReturn &= "<tr><td>Installed Product</td><td>" & aProduct & "</td></tr>"
		Next

		strReturn &= "<tr><td colspan='2' align='left'><b>Installed Printers</b></td></tr>"
		Dim aPrinter As String = ""
		For Each aPrinter In m_strInstalledPrinters
			strReturn &= "<tr><td>Installed Printer</td><td>" & aPrinter & "</td></tr>"
		Next
		strReturn &= "<tr><td colspan='2' align='left'><b>Installed Services</b></td></tr>"
		Dim aService As String = ""
		For Each aService In m_strServices
			strReturn &= "<tr><td>Service</td><td>" & aService & "</td></tr>"
		Next

		Return strReturn
		' End of function
	End Function

	''' <summary>
	''' Unlike GetAllTheInfo, this uses "???" as the default, so a field that WMI does not
	''' return shows as "???", not "". On failure only Manufacturer carries the exception
	''' message.
	''' </summary>
	Public Sub GetSystemInfo()
		' Collect lots of useful info from WMI
		Try
			' Initialize the object state
			m_strManufacturer = "???"
			m_StrModel = "???"
			m_strSystemType = "???"
			m_strTPM = "???"

			' Set the searcher object to use ComputerSystem
			objCS = New ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem")

			' Loop through and get the single object
			For Each objMgmt In objCS.Get()
				' If our object is not nothing
				If Not IsNothing(objMgmt("manufacturer")) Then
					' Tell the property to return it
					m_strManufacturer = objMgmt("manufacturer").ToString()
				End If
				' If our object is not nothing
				If Not IsNothing(objMgmt("model")) Then
					' Tell the property to return it
					m_StrModel = objMgmt("model").ToString()
				End If
				' If our object is not nothing
				If Not IsNothing(objMgmt("systemtype")) Then
					' Tell the property to return it
					m_strSystemType = objMgmt("systemtype").ToString()
				End If
				' If our object is not nothing
				If Not IsNothing(objMgmt("totalphysicalmemory")) Then
					' Tell the property to return it
					m_strTPM = objMgmt("totalphysicalmemory").ToString()
				End If
			Next
		Catch ex As Exception
			m_strManufacturer = "Could not get system info(" & ex.Message & ")"
		End Try

	End Sub

	Public Function GetPingInfo(ByVal sTarget As String) As String
		' Try to ping something
		Dim strReturn As String = ""

		Try
			' Escape the target for use inside a WQL string literal
			Dim sQueryTarget As String = Replace(Replace(sTarget, "\", "\\"), "'", "\'")

			' Set search string
			objCS = New ManagementObjectSearcher("SELECT * FROM Win32_PingStatus WHERE Address = '" & sQueryTarget & "'")

			' One ping can return more than one instance, and each one overwrites strReturn,
			' so the last one wins. An empty result returns "".
			For Each objMgmt In objCS.Get()
				If IsNothing(objMgmt("StatusCode")) Then
					strReturn = "Could not get ping information for " & sTarget
				Else
					' In Win32_PingStatus, a StatusCode of 0 means the reply came back. Any
					' other value is written out raw as "Status code is".
					Dim iCode As UInteger = objMgmt("StatusCode")
					If CInt(iCode.ToString) = 0 Then
						' When sTarget is a host name, ProtocolAddress holds the address that
						' answered, so the name and the address are both shown. They are shown
						' once when the two match.
						If Not IsNothing(objMgmt("ProtocolAddress")) AndAlso objMgmt("ProtocolAddress") = sTarget Then
							strReturn = sTarget & " is responding"
						ElseIf Not IsNothing(objMgmt("ProtocolAddress")) Then
							strReturn = sTarget & "(" & objMgmt("ProtocolAddress") & ")" & " is responding"
						Else
							strReturn = sTarget & " is responding"
						End If

						If Not IsNothing(objMgmt("BufferSize")) Then
							strReturn &= vbCrLf & "Bytes=" & objMgmt("BufferSize").ToString
						End If

						If Not IsNothing(objMgmt("ResponseTime")) Then
							strReturn &= vbCrLf & "Time (ms)=" & objMgmt("ResponseTime").ToString
						End If

						If Not IsNothing(objMgmt("ResponseTimeToLive")) Then
							strReturn &= vbCrLf & "TTL (s)=" & objMgmt("ResponseTimeToLive").ToString
						End If
					Else
						If Not IsNothing(objMgmt("ProtocolAddress")) AndAlso objMgmt("ProtocolAddress") = sTarget Then
							strReturn = sTarget & " is not responding" & vbCrLf & "Status code is " & iCode.ToString
						ElseIf Not IsNothing(objMgmt("ProtocolAddress")) Then
							strReturn = sTarget & "(" & objMgmt("ProtocolAddress") & ")" & " is not responding" & vbCrLf & "Status code is " & iCode.ToString
						Else
							strReturn = sTarget & " is not responding" & vbCrLf & "Status code is " & iCode.ToString
						End If
					End If
				End If
			Next
		Catch ex As Exception
			' On failure the exception message comes back in place of a status line, so the
			' log still gets an entry for this target.
			strReturn = ex.Message
		End Try

		Return strReturn
	End Function

	''' <summary>
	''' Each instance with a Caption starts the text again, so only the last one is kept. If no
	''' instance has a Caption, the other fields are appended to "No Proxies detected".
	''' </summary>
	Public Function GetProxyInfo() As String
		' Try to detect proxies
		Dim strReturn As String = "No Proxies detected"
		Try
			' Set search string
			objCS = New ManagementObjectSearcher("SELECT * FROM Win32_Proxy")

			For Each objMgmt In objCS.Get()
				' The Caption check comes first because it replaces the default text and the
				' other fields are appended after it.
				If Not IsNothing(objMgmt("Caption")) Then
					' Tell the property to return it
					strReturn = objMgmt("Caption").ToString()
				End If

				If Not IsNothing(objMgmt("Description")) Then
					strReturn &= vbCrLf & objMgmt("Description").ToString
				End If

				If Not IsNothing(objMgmt("ProxyPortNumber")) Then
					strReturn &= vbCrLf & objMgmt("ProxyPortNumber").ToString
				End If

				If Not IsNothing(objMgmt("ProxyServer")) Then
					strReturn &= vbCrLf & objMgmt("ProxyServer").ToString
				End If

				If Not IsNothing(objMgmt("ServerName")) Then
					strReturn &= vbCrLf & objMgmt("ServerName").ToString
				End If

				If Not IsNothing(objMgmt("SettingID")) Then
					strReturn &= vbCrLf & objMgmt("SettingID").ToString
				End If
			Next
		Catch ex As Exception
			strReturn = "Could not get proxy info(" & ex.Message & ")"
		End Try

		Return strReturn
	End Function

	Public Function GetCOMInfo() As ArrayList
		' Get the COM objects installed
		Dim strMgmtName As String
		Dim arrReturn As New ArrayList

		' Failures are swallowed, so a query error gives an empty or partial list, which
		' GetCOMString reports as "No COM objects Detected".
		Try
			strMgmtName = "???"

			' Set search string
			objCS = New ManagementObjectSearcher("SELECT * FROM Win32_COMClass")

			For Each objMgmt In objCS.Get()
				If Not IsNothing(objMgmt("Name")) Then
					strMgmtName = objMgmt("Name").ToString
				End If

				arrReturn.Add(strMgmtName)
			Next
		Catch ex As Exception
		End Try

		Return arrReturn
	End Function

	Public Function GetServicesInfo() As ArrayList
		' Get the installed services
		Dim strMgmtName As String
		Dim strMgmtState As String
		Dim strMgmtDesc As String
		Dim arrReturn As New ArrayList

		Try
			' Set search string
			objCS = New ManagementObjectSearcher("SELECT * FROM Win32_BaseService")

			For Each objMgmt In objCS.Get()
				' The placeholders are reset for each service, so a missing field never shows
				' the value from the previous service.
				strMgmtName = "???"
				strMgmtState = "???"
				strMgmtDesc = "???"

				If Not IsNothing(objMgmt("Description")) Then
					strMgmtDesc = objMgmt("Description").ToString
				End If

				If Not IsNothing(objMgmt("Name")) Then
					strMgmtName = objMgmt("Name").ToString
				End If

				If Not IsNothing(objMgmt("State")) Then
					strMgmtState = objMgmt("State").ToString
				End If

				arrReturn.Add(strMgmtName & ", Status: " & strMgmtState & ", Description: " & strMgmtDesc)
			Next
		Catch ex As Exception
			' The error goes into the list as an entry, so GetServicesString prints it in
			' place of "No Services Detected".
			arrReturn.Add("Could not get system info(" & ex.Message & ")")
		End Try

		Return arrReturn
	End Function

	Public Function GetOSString() As String
		' Return an OS string
		Dim strReturn As String

		' Load computer/os info
		strReturn = "***Operating System***" & vbCrLf

		' OsName is read first because its getter runs the query and fills the version,
		' computer name and Windows directory. On a fresh instance, reading OSVersion,
		' ComputerName or WindowsDirectory before it gives Nothing.
		strReturn &= vbCrLf & OsName & ", Version " & OSVersion
		strReturn &= vbCrLf & ComputerName & ", Windows Dir: " & WindowsDirectory

		Return strReturn
	End Function

	Public Function GetProxyInfoString() As String
		Dim strReturn As String

		' Load proxy info
		strReturn = "***Proxy Info***" & vbCrLf
		strReturn &= vbCrLf & GetProxyInfo()

		Return strReturn
	End Function

	''' <summary>
	''' This runs the ComputerSystem query on every call, so the fields reflect the current
	''' state.
	''' </summary>
	Public Function GetSystemInfoString() As String
		Dim strReturn As String

		GetSystemInfo()

		' Load System info
		strReturn = "***System Info***" & vbCrLf
		strReturn &= vbCrLf & Manufacturer & ", Model: " & Model
		strReturn &= vbCrLf & SystemType & ", Physical Mem: " & TotalPhysicalMemory

		Return strReturn
	End Function

	Public Function GetInstalledProductsString() As String
		Dim strReturn As String

		' Load installed windows products
		strReturn = "***Installed Windows Products***" & vbCrLf

		Dim products As ArrayList = WindowsProducts
		' Checking Count here adds the "none" line and still lets the loop run.
		If products.Count = 0 Then
			strReturn &= vbCrLf & "No Windows Products Detected"
		End If

		Dim product As String
		For Each product In products
			strReturn &= vbCrLf & product
		Next

		Return strReturn
	End Function

	Public Function GetServicesString() As String
		Dim strReturn As String

		' Load installed services objects
		strReturn = "***Services***" & vbCrLf

		Dim services As ArrayList = GetServicesInfo()
		If services.Count = 0 Then
			strReturn &= vbCrLf & "No Services Detected"
		End If

		Dim service As String
		For Each service In services
			strReturn &= vbCrLf & service
		Next

		Return strReturn
	End Function

	Public Function GetCOMString() As String
		Dim strReturn As String

		' Load installed COM objects
		strReturn = "***COM objects***" & vbCrLf

		Dim com As ArrayList = GetCOMInfo()
		If com.Count = 0 Then
			strReturn &= vbCrLf & "No COM objects Detected"
		End If

		Dim thing As String
		For Each thing In com
			strReturn &= vbCrLf & thing
		Next

		Return strReturn
	End Function

	''' <summary>
	''' This opens sysrpt.log with append set to False, so each run replaces the previous
	''' report. Each section runs its own WMI queries on one new instance.
	''' </summary>
	Public Shared Sub WriteReport()
		' Dump some WMI output to a file
		Dim oWriter As StreamWriter

		Try
			oWriter = New StreamWriter(GetDataPath("sysrpt.log"), False)

			oWriter.WriteLine("------------------------------------------------------------")
			oWriter.WriteLine(Now())

			' Load computer/os info
			Dim info As New WMI
			oWriter.WriteLine(vbCrLf & info.GetOSString)
			oWriter.WriteLine(vbCrLf & info.GetSystemInfoString)
			oWriter.WriteLine(vbCrLf & info.GetProxyInfoString)

			oWriter.WriteLine(vbCrLf & "***Ping Tests***")
			' Each ping is a separate WMI query and blocks until it ends. The public host acts
			' as a baseline for the vendor hosts above it.
			oWriter.WriteLine(vbCrLf & info.GetPingInfo("updates.vendor.example"))
			oWriter.WriteLine(vbCrLf & info.GetPingInfo("profiler.vendor.example"))
			oWriter.WriteLine(vbCrLf & info.GetPingInfo("devserver.vendor.example"))
			oWriter.WriteLine(vbCrLf & info.GetPingInfo("google.com"))

			' Load installed windows products
			oWriter.WriteLine(vbCrLf & info.GetInstalledProductsString)
			oWriter.WriteLine(vbCrLf & info.GetServicesString)

			oWriter.WriteLine("------------------------------------------------------------")

			oWriter.Close()

		Catch ex As Exception
			' Errors go to a message box instead of being thrown, so callers never see a
			' failure.
			MsgBox(ex.Message)
		End Try
	End Sub
End Class
