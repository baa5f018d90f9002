select id, inventarnr, bezeichnung, kuenstler, art, abmessung, cast(null as varchar(500)) as pfadfoto
from t_ku_inventar
where ',' + @ids + ',' like '%,' + cast(id as varchar(20)) + ',%'
order by inventarnr
