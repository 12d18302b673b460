-- Report definition (host stand-in): reference sizes of the year and the year before.
select ebb.bezeichnung, bez.jahr, bez.benennung, bez.flaechenetto, bez.flaechebrutto, bez.behbruttovol
from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN bez
inner join T_EM_EBB ebb on ebb.ebb_id = bez.ebbid
where bez.jahr in (@jahrVorher, @jahr)
order by ebb.bezeichnung, bez.jahr
