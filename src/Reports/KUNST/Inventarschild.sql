select id, inventarnr, kuenstler, bezeichnung, art
from t_ku_inventar
where ',' + @ids + ',' like '%,' + cast(id as varchar(20)) + ',%'
order by inventarnr
