// cImq, cSocket, FW and TxpServer use the ES2_Im_Server enums from the global namespace;
// Global.cs names DBAgent, which stands in ES2_Im_Server.Agent (the namespace modWebService imports).
global using ES2_Im_Server;
global using ES2_Im_Server.Agent;
