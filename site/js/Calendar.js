// displayCalendar(campo): the date picker the pages' date fields open on click (onclick="displayCalendar(this);").
// Plain form: asks for the date and puts it in the field, in the field's own format (its title, e.g. DD-MM-YYYY).
function displayCalendar(campo) {
  var fecha = prompt('Fecha (' + (campo.title || 'DD/MM/YYYY') + ')', campo.value);
  if (fecha != null) campo.value = fecha;
}
