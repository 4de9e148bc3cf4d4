-- A field's TimeFmt on a template is a CESEnum_TimeFmt number (0 date or time, 1 date, 2 time, 3 date and
-- time, 4 year and month), as the formulas' test run reads it (ESRtField.TimeFmt); '' was no number.
UPDATE ESApp.ES_Rtf SET TimeFmt = '0' WHERE TimeFmt NOT IN ('1', '2', '3', '4');
ALTER TABLE ESApp.ES_Rtf MODIFY COLUMN TimeFmt INT NOT NULL DEFAULT 0;
