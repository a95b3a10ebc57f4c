BAUD = 9600
PORT = 1
CLOCK = 01
MarkTransactions
ExitPhantom
