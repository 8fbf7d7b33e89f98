' The forms live on one thread: every test runs on the same single-threaded apartment.
<Assembly: Apartment(Threading.ApartmentState.STA)>
