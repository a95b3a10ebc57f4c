Public Class CVerzieLib
    'KED SA NIECO ZMENI V DATABAZE TAK SA ZMENI VERZIA TATO KNIZNICE
    Public Const cVerziaLib = "10.00.04"        'jedine v tejto Const sa nastavuje verzia kniznice
    Public Const cVerziaLibX = 10585
    Public Const cVerziaDB = "1"
End Class
