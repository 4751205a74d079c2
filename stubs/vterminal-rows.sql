-- Sample layouts for the iSeries stand-in (stubs/iseries-db.sh): the four individual terminals
-- and the multi-terminal sites ALCORN and GUARDIAN, whose files are ALCORN.csv and GUARDIAN.csv.
insert into vterminal (vtsite, vtrdate, vttkno, vtctno, vtbol, vtvend, vtnlbs, vtnbu, vtgprice, vtgamt,
  vtpremamt, vttotdsc, vtnetval, vtmst, vtmstdsc, vttw, vttwdsc, vtfm, vtfmdsc, vtvhcl, vtlotref, vtpath) values
  ('Alcorn',     'A', 'B', 'C', 'D', 'E', 'F', 'G', 'H', 'I', 'J', 'K', 'L', 'M', 'N', 'O', 'P', 'Q', 'R', 'S', 'T', ''),
  ('Greenfield', 'B', 'A', 'D', 'C', 'E', 'G', 'H', 'I', 'J', '',  'K', 'L', 'M', 'N', 'O', 'P', '',  '',  'Q', '',  ''),
  ('Guardian',   'C', 'A', 'B', '',  'D', 'E', 'F', 'G', 'H', 'I', 'J', 'K', 'L', 'M', 'N', 'O', 'P', 'Q', 'R', 'S', ''),
  ('Valero',     'A', 'B', 'C', 'D', 'E', 'F', 'G', 'H', 'I', 'J', 'K', 'L', '',  '',  '',  '',  '',  '',  'M', 'N', ''),
  ('ALCORN',     'A', 'B', 'C', 'D', 'E', 'F', 'G', 'H', 'I', 'J', 'K', 'L', 'M', 'N', 'O', 'P', 'Q', 'R', 'S', 'T', '''/tickets/alcorn'''),
  ('GUARDIAN',   'C', 'A', 'B', '',  'D', 'E', 'F', 'G', 'H', 'I', 'J', 'K', 'L', 'M', 'N', 'O', 'P', 'Q', 'R', 'S', '''/tickets/guardian''');
