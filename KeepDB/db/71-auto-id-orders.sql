-- The auto-id numbers new records hold (RcId, in session SesId) until saved, and those given back (RcId ''),
-- taken again first (ESStdAutoIdRepo.Order, FreeOrdered).
CREATE TABLE IF NOT EXISTS ESApp.ES_StdAutoIdOrder (
    StdId INT NOT NULL,
    Prefix VARCHAR(100) NOT NULL,
    Num INT NOT NULL,
    RcId VARCHAR(50) NOT NULL DEFAULT '',
    SesId VARCHAR(50) NOT NULL DEFAULT '',
    PRIMARY KEY (StdId, Prefix, Num)
);
