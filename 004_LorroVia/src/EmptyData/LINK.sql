-- LINK.dat: the file every statement goes through. Its linked tables (ADOX TableLink) are rows of
-- MSysLinks; opening LINK.dat attaches each linked file, so a linked table is reached by its bare name.

CREATE TABLE MSysLinks (
  Name TEXT PRIMARY KEY,
  Datasource TEXT,
  RemoteName TEXT
);
