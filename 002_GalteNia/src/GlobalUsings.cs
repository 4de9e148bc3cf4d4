// cImq, cSocket, FW and TxpServer use the ES2_Im_Server enums from the global namespace.
global using ES2_Im_Server;
