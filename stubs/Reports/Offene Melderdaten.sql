-- Report definition (host stand-in): buildings with meter entries of the year not yet acknowledged.
select distinct ebb.ebb_id, ebb.bezeichnung, ein.jahr,
       ifnull(ebb.verantwortlich1, '') as kontakt1, ifnull(ebb.dwv1, '') as dwv1, ifnull(ebb.pnr1, '') as pnr1,
       ifnull(ebb.verantwortlich2, '') as kontakt2, ifnull(ebb.dwv2, '') as dwv2, ifnull(ebb.pnr2, '') as pnr2
from T_EM_ENERGIE_EXTERNE_EINGABE ein
inner join T_EM_EBB ebb on ebb.ebb_id = ein.ebbid
where ifnull(ein.abgeschlossen, 0) = 0 and ein.jahr = @jahr
order by ebb.bezeichnung
