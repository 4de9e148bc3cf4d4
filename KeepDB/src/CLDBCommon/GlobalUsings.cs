// BOTable and ESLogRepo name KeepDB's Enum_FldValueState without a using.
global using KeepDB;
