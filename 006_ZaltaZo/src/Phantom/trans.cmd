CLOCK = 01,127.0.0.1
MEDIA = TCP
BAUD = 9600
PORT = 3001
ReadTransactions trans.rep
ExitPhantom
