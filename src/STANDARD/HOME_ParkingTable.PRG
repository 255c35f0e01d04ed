COMMENT||Park the CMM over the table and read where it stands
POINT|PARKPNT|0.000|-250.000|400.000
