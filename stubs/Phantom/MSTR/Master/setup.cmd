BAUD = 9600
PORT = 1
CLOCK = 01
ReadTransactions trans.rep
ResetTerminal
SendConfiguration [**DIR**]\master.cfg
SendTimeZone [**DIR**]\timezone.cfg
SendTerminalConfiguration [**DIR**]\ACCES1.cfg
ExitPhantom
