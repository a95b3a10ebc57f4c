Module CVerzie
	Public Const cVerziaAPV As String = "10.00.04"
	Public Const cIneQuavilorHR As String = "0"

	''' <summary>
	''' The two literals form one constant at compile time.
	''' </summary>
	Public Const cDemoPAM As String = "Y00-1,2,3,4,5,6,7,8,9,10,11,12|" & "O70-1,2,3|Q12-3,4,5,6|Q31-1,10,11,12|000-10,11,12,01"
	Public Const cLicPAMSAP As String = "L01|O05|N28|L08|L09|L10|L11|L12|L13|J34|S25|S28|G52|J34|J35|O61|R22"

End Module
