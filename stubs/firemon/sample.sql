-- Stand-in: a small sample of the FireMon database (an MS Access file, reached through ODBC)
-- as a SQLite database, with only the tables and columns FM_Form's export reads.
-- Units: plot sizes acres; woody fuel loads tons/acre (1000-hr sound/rotten by 3-6, 6-9, 9-12,
-- 12-20, 20+ in); litter and duff depths inches; DBH inches; heights feet.
-- Trees: Status L live, D dead; LiCrBHt live crown base height; CrwnCl D C I S O E.
-- Seedlings (counted on the micro plot): SizeCl 1 <0.5 ft, 2 0.5-1, 3 1-2, 4 2-3, 5 3-4, 6 4-4.5.
CREATE TABLE RegInfo (RegID VARCHAR(20));
CREATE TABLE Project (RegID VARCHAR(20), ProjectID VARCHAR(20));
CREATE TABLE MacroPlot (RegID VARCHAR(20), ProjectID VARCHAR(20), PlotID VARCHAR(20),
  MacroPlotSize DOUBLE, MicroPlotSize DOUBLE);
CREATE TABLE Trees (PlotID VARCHAR(20), TagNo INTEGER, Species VARCHAR(12), Status VARCHAR(1),
  DBH DOUBLE, Height DOUBLE, LiCrBHt DOUBLE, CrwnCl VARCHAR(1), TreeCount INTEGER);
CREATE TABLE Seedlings (PlotID VARCHAR(20), Species VARCHAR(12), SizeCl INTEGER, [Count] INTEGER);
CREATE TABLE Fuels (PlotID VARCHAR(20), OneHr DOUBLE, TenHr DOUBLE, HunHr DOUBLE,
  Snd3_6 DOUBLE, Snd6_9 DOUBLE, Snd9_12 DOUBLE, Snd12_20 DOUBLE, Snd20 DOUBLE,
  Rot3_6 DOUBLE, Rot6_9 DOUBLE, Rot9_12 DOUBLE, Rot12_20 DOUBLE, Rot20 DOUBLE,
  LitterDep DOUBLE, DuffDep DOUBLE);

INSERT INTO RegInfo VALUES ('WMT'), ('EOR');
INSERT INTO Project VALUES ('WMT', 'THIN07'), ('WMT', 'BURN08'), ('EOR', 'CTRL01');
INSERT INTO MacroPlot VALUES
  ('WMT', 'THIN07', 'T01', 0.1, 0.01),
  ('WMT', 'THIN07', 'T02', 0.2, 0.01),
  ('WMT', 'BURN08', 'B01', 0.1, 0.01),
  ('EOR', 'CTRL01', 'C01', 0.25, 0.025);
INSERT INTO Trees VALUES
  ('T01', 1, 'PSME', 'L', 14.2, 78, 24, 'D', 1),
  ('T01', 2, 'PIPO', 'L', 9.5, 52, 18, 'C', 1),
  ('T01', 3, 'PSME', 'D', 11.0, 40, NULL, NULL, 1),
  ('T01', 4, 'ABGR', 'L', 4.1, 22, 6, 'S', 3),
  ('T02', 1, 'PIPO', 'L', 18.7, 85, 35, 'D', 1),
  ('T02', 2, 'PIPO', 'D', 7.2, 30, NULL, NULL, 2),
  ('B01', 1, 'LAOC', 'L', 16.0, 90, 40, 'D', 1),
  ('C01', 1, 'PICO', 'L', 7.8, 55, 20, 'C', 5);
INSERT INTO Seedlings VALUES
  ('T01', 'PSME', 2, 4), ('T01', 'ABGR', 5, 1), ('T02', 'PIPO', 3, 2), ('C01', 'PICO', 1, 10);
INSERT INTO Fuels VALUES
  ('T01', 0.4, 1.8, 2.5, 1.2, 0.8, 0, 0, 0, 0.5, 0.3, 0, 0, 0, 0.8, 1.5),
  ('T02', 0.3, 1.2, 3.1, 2.0, 0, 1.4, 0, 0, 0, 0.6, 0, 0, 0, 1.0, 2.0),
  ('B01', 0.2, 0.9, 1.0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0.5, 0.6),
  ('C01', 0.5, 2.2, 4.0, 3.1, 2.2, 0, 1.5, 0, 1.1, 0, 0, 0, 0, 1.2, 2.4);
