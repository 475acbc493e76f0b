-- Sample run database for the stand-in of the Access file (see OleDb.vb): the tables and columns that
-- AIMDatabase.vb reads. ID 0 in each filter table stands for "all". The run files lie where PATH_FILE
-- points, relative to the program's working folder; run 3's file is missing on purpose.
CREATE TABLE TAB_VEICOLI (CODICE_VEICOLO INTEGER PRIMARY KEY, NOME_VEICOLO TEXT);
INSERT INTO TAB_VEICOLI VALUES (0, 'All cars'), (1, 'Tatuus F4'), (2, 'Rotax Max');

CREATE TABLE TAB_PISTE (CODICE_PISTA INTEGER PRIMARY KEY, NOME_PISTA TEXT);
INSERT INTO TAB_PISTE VALUES (0, 'All tracks'), (1, 'Wackersdorf'), (2, 'Lonato');

CREATE TABLE TAB_PILOTI (CODICE_PILOTA INTEGER PRIMARY KEY, NOME_PILOTA TEXT);
INSERT INTO TAB_PILOTI VALUES (0, 'All drivers'), (1, 'Max Keller'), (2, 'Anna Berti');

CREATE TABLE TAB_CAMPIONATI (CODICE_CAMPIONATO INTEGER PRIMARY KEY, NOME_CAMPIONATO TEXT);
INSERT INTO TAB_CAMPIONATI VALUES (0, 'All events'), (1, 'ADAC F4'), (2, 'Rotax Euro');

CREATE TABLE AIM_TIPOPROVE (CODICE_TIPOPROVA INTEGER PRIMARY KEY, TIPOPROVE TEXT);
INSERT INTO AIM_TIPOPROVE VALUES (0, 'All types'), (1, 'Race'), (2, 'Qualifying'), (3, 'Practice');

CREATE TABLE TAB_PROVE (CODICE_PROVA INTEGER PRIMARY KEY, NOME_FILE TEXT, PATH_FILE TEXT, NOME_PROVA TEXT,
    DATAORA_FILE DATETIME, CODICE_VEICOLO INTEGER, CODICE_PISTA INTEGER, CODICE_PILOTA INTEGER,
    CODICE_CAMPIONATO INTEGER, CODICE_TIPOPROVA INTEGER);
INSERT INTO TAB_PROVE VALUES
    (1, 'Max_Wackersdorf_a_0618.xrk', 'C:/AIM_SPORT/RaceStudio2/DATA/', 'Wackersdorf race', '2018-06-16 14:32:05', 1, 1, 1, 1, 1),
    (2, 'Kart_Lonato_q_0701.xrk', 'C:/AIM_SPORT/RaceStudio2/DATA/', 'Lonato qualifying', '2018-07-01 09:05:40', 2, 2, 2, 2, 2),
    (3, 'Kart_Lonato_p_0630.xrk', 'C:/AIM_SPORT/RaceStudio2/DATA/', 'Lonato practice', '2018-06-30 16:10:00', 2, 2, 1, 2, 3);
