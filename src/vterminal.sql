-- vterminal, in the iSeries data library: one row a terminal (vtsite). Each other column names
-- the spreadsheet column of a ticket field in that terminal's files, as a letter (A, AB) or a
-- number; a blank leaves the field out. vtpath is the IFS folder, in single quotes, that its
-- converted files are sent to.
create table vterminal (
  vtsite varchar(10) not null,
  vtrdate varchar(4) not null default '', vtvend varchar(4) not null default '',
  vtctno varchar(4) not null default '', vttkno varchar(4) not null default '',
  vtbol varchar(4) not null default '', vtnlbs varchar(4) not null default '',
  vtnbu varchar(4) not null default '', vtgprice varchar(4) not null default '',
  vtgamt varchar(4) not null default '', vtpremamt varchar(4) not null default '',
  vttotdsc varchar(4) not null default '', vtnetval varchar(4) not null default '',
  vtmst varchar(4) not null default '', vtmstdsc varchar(4) not null default '',
  vttw varchar(4) not null default '', vttwdsc varchar(4) not null default '',
  vtdmg varchar(4) not null default '', vtdmgdsc varchar(4) not null default '',
  vthtdmg varchar(4) not null default '', vthtdsc varchar(4) not null default '',
  vtfm varchar(4) not null default '', vtfmdsc varchar(4) not null default '',
  vtrkdsc varchar(4) not null default '', vtbgdsc varchar(4) not null default '',
  vtsrdsc varchar(4) not null default '', vtcofodsc varchar(4) not null default '',
  vtheatdsc varchar(4) not null default '', vtvhcl varchar(4) not null default '',
  vtlotref varchar(4) not null default '', vtpath varchar(128) not null default '',
  vtsplits varchar(4) not null default '', vtvom varchar(4) not null default ''
);
